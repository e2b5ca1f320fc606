' Stand-in for the time clock (REP) itself, a device that can't be had here: an HTTP server on
' http://<ip>:80/ that answers the routes FenriTra and CYVINIX call, in the form they parse,
' from state kept in memory (clock, employer, employees, AFD records, legacy mode).
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Web
Imports FenriTra

Module Programa
    ''' <summary>
    ''' mono Relogio.exe [ip] [arquivo AFD] [status da impressora]
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim registros As String() = If(args.Length > 1, File.ReadAllLines(args(1), Criptografia.Encoding), {})
        Dim servidor As New ServidorRelogio(If(args.Length > 0, args(0), "127.0.0.1"), registros, If(args.Length > 2, CInt(args(2)), 0))
        servidor.Iniciar()
        Console.WriteLine("Relógio em http://{0}:80/", If(args.Length > 0, args(0), "127.0.0.1"))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

Public Class ServidorRelogio
    ''' <summary>Erros do relógio que CodigoErro não tem.</summary>
    Public Const ERRO_EMPREGADOR_CADASTRADO As Integer = 101
    Public Const ERRO_EMPREGADOR_NAO_CADASTRADO As Integer = 102
    Public Const ERRO_FUNCIONARIO_NAO_CADASTRADO As Integer = 103
    Private Const TAMANHO_BLOCO As Integer = 5
    Private Const CAPACIDADE_FUNCIONARIOS As Integer = 5000
    Private Const CAPACIDADE_MEMORIA As Integer = 4000000

    Private ReadOnly _servidor As New HttpListener
    Private ReadOnly _registros As List(Of String)
    Private ReadOnly _statusImpressora As Integer
    Private ReadOnly _rsa As New RSACryptoServiceProvider(2048)
    Private _diferencaHora As TimeSpan
    Private _chaveAES As Byte()
    Private _proximoFuncionario As Integer
    Private _pendentes As New List(Of String)

    Public ReadOnly Property Empregador As Dictionary(Of String, String)
    Public ReadOnly Property Funcionarios As New List(Of Dictionary(Of String, String))
    Public ReadOnly Property ModoLegado As Boolean

    Public Property DataHora As Date
        Get
            Return Now + _diferencaHora
        End Get
        Set(ByVal valor As Date)
            _diferencaHora = valor - Now
        End Set
    End Property

    Public Sub New(ByVal ip As String, ByVal registros As IEnumerable(Of String), ByVal statusImpressora As Integer)
        _servidor.Prefixes.Add(String.Format("http://{0}:80/", ip))
        _registros = registros.Where(Function(r) r.Trim() <> "").ToList()
        _statusImpressora = statusImpressora
    End Sub

    Public Sub Iniciar()
        _servidor.Start()
        Dim atendimento As New Threading.Thread(
            Sub()
                While _servidor.IsListening
                    Try
                        Atender(_servidor.GetContext())
                    Catch ex As Exception When Not _servidor.IsListening OrElse TypeOf ex Is HttpListenerException
                    End Try
                End While
            End Sub) With {.IsBackground = True}
        atendimento.Start()
    End Sub

    Public Sub Parar()
        _servidor.Close()
    End Sub

    Private Sub Atender(ByVal contexto As HttpListenerContext)
        Dim corpo As String
        Using leitor As New StreamReader(contexto.Request.InputStream, Criptografia.Encoding)
            corpo = leitor.ReadToEnd()
        End Using
        Dim resposta As String
        SyncLock Me
            resposta = Responder(contexto.Request.RawUrl.TrimStart("/"c), Formulario(corpo))
        End SyncLock
        Dim bytes = Criptografia.Encoding.GetBytes(resposta)
        contexto.Response.ContentLength64 = bytes.Length
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

    ''' <summary>
    ''' "A=1&amp;B=x%20y" em pares, com os valores decodificados em Windows-1252.
    ''' </summary>
    Private Shared Function Formulario(ByVal corpo As String) As Dictionary(Of String, String)
        Dim campos As New Dictionary(Of String, String)
        For Each par In corpo.Split({"&"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim partes = par.Split({"="c}, 2)
            campos(partes(0)) = HttpUtility.UrlDecode(If(partes.Length > 1, partes(1), ""), Criptografia.Encoding)
        Next
        Return campos
    End Function

    Private Shared Function Erro(ByVal codigo As Integer) As String
        Return "ERROR:" & codigo
    End Function

    Private Shared Function Nsr(ByVal registro As String) As Integer
        Return CInt(registro.Substring(0, 9))
    End Function

    ''' <summary>
    ''' Data e hora de um registro do AFD (DDMMAAAAHHMM logo após o NSR e o tipo).
    ''' </summary>
    Private Shared Function DataRegistro(ByVal registro As String) As String
        Return Date.ParseExact(registro.Substring(10, 12), "ddMMyyyyHHmm", Nothing).ToString("dd/MM/yyyy HH:mm")
    End Function

    Private Function Responder(ByVal rota As String, ByVal dados As Dictionary(Of String, String)) As String
        Dim faixa = Text.RegularExpressions.Regex.Match(rota, "^MRP/Regs/NsrRange/FROM/(\d+)/TO/(\d+)$")
        If faixa.Success Then
            Dim de = CInt(faixa.Groups(1).Value), ate = CInt(faixa.Groups(2).Value)
            If de > ate Then Return Erro(CodigoErro.REMOTE_PROTOCOL_INVALID_URI)
            _pendentes = _registros.Where(Function(r) Nsr(r) >= de AndAlso Nsr(r) <= ate).ToList()
            Return String.Format("TotalSize:{0};", _pendentes.Count)
        End If

        Select Case rota
            Case "Key/GetLegacy"
                Return If(ModoLegado, "PROTOCOL_LEGACY:1;", Erro(CodigoErro.COMMAND_DEPRECATED))
            Case "Key/GetKeyRSA"
                Return String.Format("Module:{0};", Criptografia.ByteArrayParaHexadecimal(_rsa.ExportParameters(False).Modulus))
            Case "Key/SetKeyAES"
                Dim chave = Criptografia.Encoding.GetString(_rsa.Decrypt(Criptografia.HexadecimalParaByteArray(dados("RSA")), False))
                _chaveAES = Criptografia.HexadecimalParaByteArray(Formulario(chave)("Key"))
                Return "OK"
            Case "Exec"
                Dim comando = Criptografia.DesencriptarAESCBC(Criptografia.HexadecimalParaByteArray(dados("Crypto")), _chaveAES).TrimEnd(ChrW(0))
                Dim partes = comando.Split({"&"c}, 2)
                Dim resultado = Erro(CodigoErro.REMOTE_PROTOCOL_INVALID_URI)
                If partes(0) = "/Key/SetLegacy" AndAlso Formulario(partes(1))("PROTOCOL_LEGACY") = "1" Then
                    _ModoLegado = True
                    resultado = "OK"
                End If
                Return Criptografia.EncriptarAESCBC(resultado, _chaveAES)
            Case "MRP/RTC/GetTime"
                Return DataHora.ToString("dd/MM/yyyy HH:mm:ss")
            Case "MRP/RTC/SetTime"
                DataHora = New Date(2000 + CInt(dados("ANO")), CInt(dados("MES")), CInt(dados("DIA")), CInt(dados("HORA")), CInt(dados("MIN")), CInt(dados("SEG")))
                Return "OK"
            Case "Printer/GetStatus"
                Return _statusImpressora.ToString()
            Case "Battery/GetInfo"
                Return "STATUS:2;LEVEL:100;"
            Case "MRP/Status"
                Dim usado = _registros.Sum(Function(r) r.Length + 2)
                Return String.Format("NFR:00004000000000001;Free Size:{0};Used Size:{1};Version:1.0;Build:1;Flags:0;First Reg:{2};Last Reg:{3};Last NSR:{4};",
                                     CAPACIDADE_MEMORIA - usado, usado,
                                     If(_registros.Any(), DataRegistro(_registros.First()), ""),
                                     If(_registros.Any(), DataRegistro(_registros.Last()), ""),
                                     If(_registros.Any(), _registros.Last().Substring(0, 9), "000000000"))
            Case "MT/GetStatus"
                Return String.Format("ENROLLED EMPLOYEES:{0};FREE EMPLOYEES:{1};AVAIABLE MEMORY:{1};ENROLLED EMPLOYER:{2};",
                                     Funcionarios.Count, CAPACIDADE_FUNCIONARIOS - Funcionarios.Count, If(Empregador Is Nothing, 0, 1))
            Case "MT/Employer"
                If Empregador Is Nothing Then Return "EMPLOYER:ERROR;"
                Return String.Join("", Empregador.Select(Function(c) c.Key & ":" & c.Value & ";"))
            Case "MT/Employer/SetEmployer", "MT/Employer/EditEmployer"
                If Empregador IsNot Nothing AndAlso rota.EndsWith("SetEmployer") Then Return Erro(ERRO_EMPREGADOR_CADASTRADO)
                If Empregador Is Nothing AndAlso rota.EndsWith("EditEmployer") Then Return Erro(ERRO_EMPREGADOR_NAO_CADASTRADO)
                dados.Remove("AUT")
                _Empregador = dados
                Return "OK"
            Case "MT/Employee/GetAll"
                _proximoFuncionario = 0
                Return String.Format("ENROLLED EMPLOYEES:{0};", Funcionarios.Count)
            Case "MT/Employee/GetNext"
                Dim bloco = Funcionarios.Skip(_proximoFuncionario).Take(TAMANHO_BLOCO).ToList()
                _proximoFuncionario += bloco.Count
                Return String.Join(vbCrLf, bloco.Select(Function(f) String.Format("{0},{1},{2},{3},{4};", f("NOME"), f("PIS"), f("ID"), f("CNTLS"), f("KBD"))))
            Case "MT/Employee/SetEmployee", "MT/Employee/EditEmployee", "MT/Employee/RemoveEmployee"
                Dim indice = Funcionarios.FindIndex(Function(f) f("PIS") = dados("PIS"))
                dados.Remove("AUT")
                If rota.EndsWith("SetEmployee") AndAlso indice < 0 Then
                    Funcionarios.Add(dados)
                ElseIf indice < 0 Then
                    Return Erro(ERRO_FUNCIONARIO_NAO_CADASTRADO)
                ElseIf rota.EndsWith("RemoveEmployee") Then
                    Funcionarios.RemoveAt(indice)
                Else
                    Funcionarios(indice) = dados
                End If
                Return "OK"
            Case "MRP/Regs/NextReg"
                Dim bloco = _pendentes.Take(TAMANHO_BLOCO).ToList()
                _pendentes.RemoveRange(0, bloco.Count)
                Return String.Format("BlockSize:{0};Remaining:{1};{{{2}}}", bloco.Count, _pendentes.Count, String.Join(vbCrLf, bloco))
            Case "MRP/Regs/Finish"
                _pendentes.Clear()
                Return "OK"
        End Select
        Return Erro(CodigoErro.REMOTE_PROTOCOL_INVALID_URI)
    End Function
End Class
