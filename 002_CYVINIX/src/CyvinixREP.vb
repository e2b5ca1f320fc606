''' <summary>
''' O relógio de ponto para as telas do CYVINIX, sobre as classes do FenriTra: a mesma configuração
''' (fenritra_config&lt;código&gt;.ini), o mesmo protocolo e os mesmos arquivos de troca.
''' </summary>
Public Class CyvinixREP

    Public Structure stuConfig
        Public IP As String
        Public NSR As Integer
    End Structure

    Public Event Progresso(ByVal Total As Integer, ByVal Passo As Integer)

    ''' <summary>
    ''' Verificado antes de cada funcionário; EnviaFuncionarios o limpa ao começar.
    ''' </summary>
    Public Cancelar As Boolean
    ''' <summary>
    ''' Nome do último funcionário que EnviaFuncionarios tentou enviar.
    ''' </summary>
    Public UltimoFuncionarioEnviado As String

    Private _configuracoes As FenriTra.ConfiguracoesCyvinixInmetro
    Private _server As FenriTra.HttpHelper
    Private ReadOnly _protocolo As New FenriTra.ProtocoloCyvinix
    Private ReadOnly _arquivos As New FenriTra.FileHelper

    Private Function CarregarConfiguracoes() As FenriTra.ConfiguracoesCyvinixInmetro
        Return New FenriTra.ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(CaminhoSistema, cod_equipamento.ToString())
    End Function

    Public Function CarregaConfig() As stuConfig
        Dim configuracoes = CarregarConfiguracoes()
        Dim config As New stuConfig With {.IP = configuracoes.IP}
        Integer.TryParse(configuracoes.NSR, config.NSR)
        Return config
    End Function

    Public Sub SalvaConfig(ByVal config As stuConfig)
        Dim configuracoes = CarregarConfiguracoes()
        configuracoes.IP = config.IP
        configuracoes.NSR = config.NSR.ToString()
        configuracoes.SalvarConfiguracoes(CaminhoSistema, cod_equipamento.ToString())
    End Sub

    ''' <summary>
    ''' Falso quando a configuração é inválida ou o relógio não responde.
    ''' </summary>
    Public Function Conectar(ByVal ip As String) As Boolean
        _configuracoes = CarregarConfiguracoes()
        If Not _configuracoes.ValidarConfiguracao() Then Return False
        _server = New FenriTra.HttpHelper(ip)
        Try
            _server.Get("MRP/Status")
            Return True
        Catch ex As Net.WebException
            GravaErro(ex)
            Return False
        End Try
    End Function

    Public Sub Desconectar()
        _server = Nothing
    End Sub

    Private Sub Enviar(ByVal rota As String, ByVal dados As Dictionary(Of String, String))
        _server.Post(rota, _protocolo.SerializarDados(dados, _configuracoes), 20000, Nothing)
    End Sub

    ''' <summary>
    ''' O código de erro do relógio; outra falha vai para o log e dá 9999, como um erro sem número.
    ''' </summary>
    Private Function CodigoDoErro(ByVal ex As Exception) As Integer
        If TypeOf ex Is FenriTra.RepProtocolException Then Return CType(ex, FenriTra.RepProtocolException).ErrorCode
        GravaErro(ex)
        Return 9999
    End Function

    Public Function EnviaDataHora(ByVal dataHora As Date) As Boolean
        Try
            Enviar("MRP/RTC/SetTime", New Dictionary(Of String, String) From {
                   {"HORA", dataHora.ToString("HH")}, {"MIN", dataHora.ToString("mm")}, {"SEG", dataHora.ToString("ss")},
                   {"DIA", dataHora.ToString("dd")}, {"MES", dataHora.ToString("MM")}, {"ANO", dataHora.ToString("yy")}})
            Return True
        Catch ex As Exception
            GravaErro(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inclui o empregador de emp_sai.txt, ou o altera quando o relógio já tem um. 0, ou o código do erro.
    ''' </summary>
    Public Function EnviaEmpresa() As Integer
        Try
            Dim empregador = _server.Get("MT/Employer")
            Dim semEmpregador = empregador.Contains("ERROR") AndAlso Not empregador.Contains("CNPJ")
            Enviar(If(semEmpregador, "MT/Employer/SetEmployer", "MT/Employer/EditEmployer"), _arquivos.LerArquivoEmpresa())
            Return 0
        Catch ex As Exception
            Return CodigoDoErro(ex)
        End Try
    End Function

    ''' <summary>
    ''' fun_sai.txt em ordem: "E" exclui, qualquer outra ação inclui ou substitui pelo PIS. Para no
    ''' primeiro erro e devolve o código (0 sem erro); envio_ok.txt recebe os PIS enviados.
    ''' </summary>
    Public Function EnviaFuncionarios() As Integer
        Dim funcionarios = _arquivos.LerArquivoFuncionarios()
        Dim enviados As New List(Of String)
        Cancelar = False
        Try
            For passo As Integer = 1 To funcionarios.Count
                If Cancelar Then Exit For
                Dim func = funcionarios(passo - 1)
                UltimoFuncionarioEnviado = func.Nome
                If func.Acao = "E" Then
                    Enviar("MT/Employee/RemoveEmployee", func.ExcluirRep())
                Else
                    Enviar("MT/Employee/SetEmployee", func.IncluirRep())
                End If
                enviados.Add(func.Pis)
                RaiseEvent Progresso(funcionarios.Count, passo)
            Next
            Return 0
        Catch ex As Exception
            Return CodigoDoErro(ex)
        Finally
            _arquivos.SalvarEnvioOK(enviados)
        End Try
    End Function

    ''' <summary>
    ''' Grava em arquivo os registros de nsrInicial até o último NSR do relógio, um por linha como o
    ''' relógio os dá (vazio quando não há nenhum novo).
    ''' </summary>
    Public Sub ColetaAFD(ByVal nsrInicial As Integer, ByVal arquivo As String)
        Try
            Dim ultimoNsr = CInt(_protocolo.ObterValorResposta(_server.Get("MRP/Status"), "Last NSR"))
            Using escritor As New IO.StreamWriter(arquivo)
                If nsrInicial > ultimoNsr Then Return
                Dim faixa = _server.Get(String.Format("MRP/Regs/NsrRange/FROM/{0:000000000}/TO/{1:000000000}", nsrInicial, ultimoNsr), 20000)
                Dim total = CInt(_protocolo.ObterValorResposta(faixa, "TotalSize")), recebidos As Integer = 0
                While recebidos < total
                    Dim bloco = _server.Get("MRP/Regs/NextReg", 20000)
                    For Each registro In bloco.Split(";"c)(2).Trim("{"c, "}"c).Split({ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                        escritor.WriteLine(registro)
                    Next
                    recebidos += CInt(_protocolo.ObterValorResposta(bloco, "BlockSize"))
                    RaiseEvent Progresso(total, recebidos)
                End While
                _server.Get("MRP/Regs/Finish", 20000)
            End Using
        Catch ex As Exception
            GravaErro(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A descrição do código em FenriTra.CodigoErro; um código que ela não tem dá o número.
    ''' </summary>
    Public Function RetornaMensagemErro(ByVal codigo As Integer) As String
        Return Secullum.Utl.RetornaDescricaoValorEnum(CType(codigo, FenriTra.CodigoErro))
    End Function

End Class
