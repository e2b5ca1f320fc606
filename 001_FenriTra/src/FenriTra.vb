' Drives one device over HTTP: ExecutarOperacao probes the legacy-key route first. When that route
' is deprecated, it switches the device to legacy mode using an RSA-wrapped AES key, then runs one
' requested operation. The operations are: read status into a table, set the clock, send the
' employer, reconcile the employee file against the device's list and post inclusions, edits and
' removals, or download punch records by NSR range in blocks. Replies are parsed by the protocol
' helper, local files go through the file helper, and results reach the caller through events. The
' public Cancelar flag is polled inside the employee and record loops and reset when each
' operation ends.
Imports System.IO
Imports System.Net
Imports Secullum.Utl
Imports System.Text
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

Public Class FenriTra
    Private _server As HttpHelper
    Private _arquivos As FileHelper
    ''' <summary>
    ''' Loaded in the constructor; supplies IP, password, CPF and NSR, is passed into every
    ''' serialisation, and is saved again after a full record download.
    ''' </summary>
    Private _configuracoes As ConfiguracoesCyvinixInmetro
    Private _protocolo As ProtocoloCyvinix
    ''' <summary>
    ''' PIS numbers of employees whose post returned during the current send; cleared at the start
    ''' of each send and handed to SalvarEnvioOK at its end.
    ''' </summary>
    Private _listaPessoasEnviadas As New List(Of String)
    ''' <summary>
    ''' Number of employee actions planned for the current send; while it is zero no progress event
    ''' is raised.
    ''' </summary>
    Private _total As Integer
    Private Const OBTER_DATA_HORA As String = "MRP/RTC/GetTime"
    Private Const OBTER_STATUS_IMPRESSORA As String = "Printer/GetStatus"
    Private Const OBTER_STATUS_BATERIA As String = "Battery/GetInfo"
    Private Const OBTER_EMPREGADOR As String = "MT/Employer"
    Private Const OBTER_STATUS_MRP As String = "MRP/Status"
    Private Const OBTER_STATUS_MT As String = "MT/GetStatus"
    Private Const OBTER_FUNCIONARIO_POR_PIS As String = "MT/Employee/MtGetEmployee/PIS/"
    Private Const INCLUIR_FUNCIONARIO As String = "MT/Employee/SetEmployee"
    Private Const ALTERAR_FUNCIONARIO As String = "MT/Employee/EditEmployee"
    Private Const EXCLUIR_FUNCIONARIO As String = "MT/Employee/RemoveEmployee"
    Private Const INFORMAR_RECEBIMENTO_FUNCIONARIOS As String = "/MT/Employee/GetAll"
    Private Const OBTER_BLOCO_FUNCIONARIOS As String = "MT/Employee/GetNext"
    Private Const ENVIAR_DATA_HORA As String = "MRP/RTC/SetTime"
    Private Const ENVIAR_FIM_RECEBIMENTO_REGISTROS As String = "MRP/Regs/Finish"
    Private Const OBTER_BLOCO_REGISTROS As String = "MRP/Regs/NextReg"
    ''' <summary>
    ''' Both placeholders take NSRs left-padded to nine digits by ReceberMarcacoes.
    ''' </summary>
    Private Const OBTER_MARCACOES_FILTRO_NSR As String = "MRP/Regs/NsrRange/FROM/{0}/TO/{1}"
    Private Const INCLUIR_EMPREGADOR As String = "MT/Employer/SetEmployer"
    Private Const ALTERAR_EMPREGADOR As String = "MT/Employer/EditEmployer"

    Public Event RecebeStatus(dados As DataTable)
    ''' <summary>
    ''' Carries the planned total, not a running count; listeners get one event up front and one
    ''' before each employee is posted.
    ''' </summary>
    Public Event Progresso(total As Integer)
    Public Event ListaRejeitados(dados As List(Of EnvioRejeitado))
    Private Function ObterDataHora() As Date
        Dim response = _server.Get(OBTER_DATA_HORA, HttpHelper.TIMEOUT_PADRAO)
        ' Parsed with the pt-BR culture, so the reply is read day before month.
        Return Date.Parse(response, System.Globalization.CultureInfo.GetCultureInfo("pt-BR"))
    End Function
    Private Function ObterStatusImpressora() As Integer
        Dim response = _server.Get(OBTER_STATUS_IMPRESSORA, HttpHelper.TIMEOUT_PADRAO)
        Return Integer.Parse(response)
    End Function
    Private Function ObterStatusBateria() As Dictionary(Of String, String)
        Dim response = _server.Get(OBTER_STATUS_BATERIA, HttpHelper.TIMEOUT_PADRAO)
        Return _protocolo.Parse(response)
    End Function


    Private Function ObterEmpregador() As Boolean
        Dim resposta = _server.Get(OBTER_EMPREGADOR, HttpHelper.TIMEOUT_PADRAO)
        ' True when the reply has no "ERROR" text, or has "CNPJ" even alongside an error;
        ' EnviarEmpregador uses it to pick edit over insert.
        Return Not resposta.Contains("ERROR") OrElse resposta.Contains("CNPJ")
    End Function
    Private Function ObterStatusMrp() As Dictionary(Of String, String)
        Dim response = _server.Get(OBTER_STATUS_MRP, HttpHelper.TIMEOUT_PADRAO)
        Return _protocolo.Parse(response)
    End Function
    Private Function ObterStatusMt() As Dictionary(Of String, String)
        Dim response = _server.Get(OBTER_STATUS_MT, HttpHelper.TIMEOUT_PADRAO)
        Return _protocolo.Parse(response)
    End Function
    Private Function ObterUltimoNsr() As String
        Dim status As Dictionary(Of String, String) = ObterStatusMrp()
        ' Takes the "Last NSR" entry of the MRP status; ReceberMarcacoesFiltroNSR compares the
        ' result as text with the stored NSR.
        Return TiraZerosEsquerda(status.FirstOrDefault(Function(n) n.Key.Equals("Last NSR")).Value)
    End Function
    Private Function ObterFuncionario(pis As String) As Boolean
        Dim resposta = _server.Get(OBTER_FUNCIONARIO_POR_PIS & pis, HttpHelper.TIMEOUT_PADRAO)
        Return Not resposta.Contains("ERROR") OrElse resposta.Contains("PIS")
    End Function
    Private Sub IncluirFuncionarios(funcionarios As List(Of Funcionario))
        For Each func As Funcionario In funcionarios
            If Cancelar Then Return
            DispararEventoProgresso()
            ' The PIS is recorded only after the post returns; if a post throws, the exception
            ' leaves EnviarFuncionarios before the sent list is saved.
            _server.Post(INCLUIR_FUNCIONARIO, _protocolo.SerializarDados(func.IncluirRep, _configuracoes), 20000, Nothing)
            _listaPessoasEnviadas.Add(func.Pis)
        Next
    End Sub
    Private Sub AlterarFuncionarios(funcionarios As List(Of Funcionario))
        For Each func As Funcionario In funcionarios
            If Cancelar Then Return
            DispararEventoProgresso()
            ' Edits post the same inclusion payload as IncluirFuncionarios, only to the edit
            ' route.
            _server.Post(ALTERAR_FUNCIONARIO, _protocolo.SerializarDados(func.IncluirRep, _configuracoes), 20000, Nothing)
            _listaPessoasEnviadas.Add(func.Pis)
        Next
    End Sub
    Private Sub ExcluirFuncionarios(funcionarios As List(Of Funcionario))
        For Each func As Funcionario In funcionarios
            If Cancelar Then Return
            DispararEventoProgresso()
            ' Removals serialise the exclusion payload instead of the inclusion one.
            _server.Post(EXCLUIR_FUNCIONARIO, _protocolo.SerializarDados(func.ExcluirRep, _configuracoes), 20000, Nothing)
            _listaPessoasEnviadas.Add(func.Pis)
        Next
    End Sub
    Private Function ObterTodosFuncionarios() As List(Of Funcionario)
        Dim funcionarios As New List(Of Funcionario)
        ' The first reply announces the enrolled count; if the pattern is not found an empty list
        ' is returned, so every non-removal in the file becomes an insert.
        Dim result = Regex.Match(_server.Get(INFORMAR_RECEBIMENTO_FUNCIONARIOS, HttpHelper.TIMEOUT_PADRAO), "ENROLLED EMPLOYEES:(\d+);")
        Dim total As String = result.Groups(1).Value, contador As Integer = 0

        If result.Success Then
            ' Blocks are fetched until the number of parsed lines reaches the announced count;
            ' lines that do not match are skipped and do not count.
            While contador < total
                ' A block may carry several employees, one per line; CR and LF both split and
                ' blank entries are dropped.
                Dim response = _server.Get(OBTER_BLOCO_FUNCIONARIOS, HttpHelper.TIMEOUT_PADRAO).Split({ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                For i = 0 To response.Length - 1
                    result = Regex.Match(response(i), "(.+),(\d+),(\d+)?,([0-9a-fA-F),([0-9a-fA-F]+);")
                    If result.Success Then
                        Dim func As New Funcionario

                        func.Nome = result.Groups(1).Value
                        func.Pis = result.Groups(2).Value

                        ' The fourth group can hold two comma-separated values, contactless first
                        ' and identifier second, so "ABC1,42" gives contactless "ABC1" and
                        ' identifier "42".
                        If result.Groups(4).Value.Contains(",") Then
                            func.NumeroIdentificador = result.Groups(4).Value.Split(","c)(1)
                            func.NumeroContactLess = result.Groups(4).Value.Split(","c)(0)
                        Else
                            func.NumeroIdentificador = result.Groups(4).Value
                        End If

                        funcionarios.Add(func)
                        contador += 1
                    End If
                Next
            End While
        End If

        Return funcionarios
    End Function
    Private Sub ReceberMarcacoes(de As String, ate As String)
        Dim response = _server.Get(String.Format(OBTER_MARCACOES_FILTRO_NSR, de.PadLeft(9, "0"c), ate.PadLeft(9, "0"c)), 20000)
        Dim qtdeReceber As UInt32 = 0, qtdeRecebimento As UInt32 = 0

        ' TotalSize is the number of records in the requested range and bounds the block loop
        ' below.
        qtdeReceber = UInt32.Parse(_protocolo.ObterValorResposta(response, "TotalSize", Nothing))

        While qtdeRecebimento < qtdeReceber
            ' On cancel the device is still told the download is finished, but the configuration
            ' is not saved.
            If Cancelar Then

                _server.Get(ENVIAR_FIM_RECEBIMENTO_REGISTROS, 20000)
                Return
            End If
            Dim requestSize = qtdeReceber - qtdeRecebimento
            response = _server.Get(OBTER_BLOCO_REGISTROS, 20000)
            ' Each block reports its own size, and that size advances the counter; with TotalSize
            ' 250 and blocks of 100, 100 and 50 the loop runs three times.
            requestSize = UInt32.Parse(_protocolo.ObterValorResposta(response, "BlockSize", Nothing))

            ' The record data is the third ';'-separated field of the block reply, with its
            ' enclosing braces removed.
            _arquivos.SalvarArquivoBatidas(response.Split(";"c)(2).TrimStart("{"c).TrimEnd("}"c), _configuracoes)

            qtdeRecebimento += requestSize
        End While

        'informa ao equipamento que terminou todo o recebimento
        _server.Get(ENVIAR_FIM_RECEBIMENTO_REGISTROS, 20000)

        ' Reached only after a complete download.
        _configuracoes.SalvarConfiguracoes(CaminhoAplicacao, CodigoEquipamento)
    End Sub
    Private Sub ReceberStatusEquipamento()
        Dim dados As New DataTable
        dados.Columns.Add("Informação", GetType(String))
        dados.Columns.Add("Valor", GetType(String))

        dados.Rows.Add(New Object() {"Data e hora", ObterDataHora.ToString("dd/MM/yyyy HH:mm:ss")})

        Dim status As String() = {"Operando normalmente",
                                  "Impressora não responde",
                                  "Pouco papel na impressora",
                                  "Impressora sem papel",
                                  "Tampa da impressora aberta",
                                  "Guilhotina desabilitada"}
        ' The printer code indexes the description array, so 0 reads "Operando normalmente" and 3
        ' "Impressora sem papel"; a code outside 0 to 5 throws and ends in the generic error
        ' handler.
        dados.Rows.Add(New Object() {"Impressora", status(ObterStatusImpressora())})

        ' Each key read below must exist in the parsed status; a missing one throws
        ' KeyNotFoundException.
        Dim mrp As Dictionary(Of String, String) = ObterStatusMrp()
        dados.Rows.Add(New Object() {"NFR", mrp("NFR")})
        dados.Rows.Add(New Object() {"Memória livre", mrp("Free Size")})
        dados.Rows.Add(New Object() {"Memória utilizada", mrp("Used Size")})
        dados.Rows.Add(New Object() {"Versão", mrp("Version")})
        dados.Rows.Add(New Object() {"Build", mrp("Build")})
        dados.Rows.Add(New Object() {"Flags", mrp("Flags")})
        dados.Rows.Add(New Object() {"Primeiro registro", mrp("First Reg")})
        dados.Rows.Add(New Object() {"Último registro", mrp("Last Reg")})
        dados.Rows.Add(New Object() {"Último NSR", mrp("Last NSR")})

        Dim mt As Dictionary(Of String, String) = ObterStatusMt()
        dados.Rows.Add(New Object() {"Funcionários cadastrados", mt("ENROLLED EMPLOYEES")})
        dados.Rows.Add(New Object() {"Funcionários disponíveis", mt("FREE EMPLOYEES")})
        dados.Rows.Add(New Object() {"Memória disponível", mt("AVAIABLE MEMORY")})
        dados.Rows.Add(New Object() {"Empregador cadastrado", mt("ENROLLED EMPLOYER")})

        Dim status_bateria As Dictionary(Of String, String) = ObterStatusBateria()
        Dim flags As String() = {"Carregando",
                                  "Descarregando",
                                  "Carregada",
                                  "Carregador desligado",
                                  "Erro na bateria"}

        ' The battery STATUS code indexes the flag array, so "2" shows "Carregada"; LEVEL gets a
        ' percent sign, "85" becoming "85%".
        dados.Rows.Add(New Object() {"Status", flags(CInt(status_bateria("STATUS")))})
        dados.Rows.Add(New Object() {"Carga", String.Format("{0}%", status_bateria("LEVEL"))})

        ' The table reaches the caller only through this event; ExecutarOperacao returns just the
        ' operation description.
        RaiseEvent RecebeStatus(dados)
    End Sub
    Private Sub EnviarDataHora(dataHora As Date)
        Dim obj As New Dictionary(Of String, String)
        obj.Add("HORA", dataHora.ToString("HH"))
        obj.Add("MIN", dataHora.ToString("mm"))
        obj.Add("SEG", dataHora.ToString("ss"))
        obj.Add("DIA", dataHora.ToString("dd"))
        obj.Add("MES", dataHora.ToString("MM"))
        ' Each field is two digits: 14:07:09 gives HORA 14, MIN 07 and SEG 09, and the year keeps
        ' only its last two digits.
        obj.Add("ANO", dataHora.ToString("yy"))

        _server.Post(ENVIAR_DATA_HORA, _protocolo.SerializarDados(obj, _configuracoes), HttpHelper.TIMEOUT_PADRAO, Nothing)
    End Sub
    Private Sub EnviarEmpregador()
        Dim obj As Dictionary(Of String, String) = _arquivos.LerArquivoEmpresa()
        ' Edit route when the device already reports an employer, insert route otherwise.
        Dim rota As String = If(ObterEmpregador(), ALTERAR_EMPREGADOR, INCLUIR_EMPREGADOR)

        _server.Post(rota, _protocolo.SerializarDados(obj, _configuracoes), 15000, Nothing)
    End Sub
    Private Sub EnviarFuncionarios()
        Dim arquivos = _arquivos.LerArquivoFuncionarios
        Dim equipamento = ObterTodosFuncionarios()
        ' Must run before the action lists are built, because it removes rejected entries from the
        ' file list so they are never included, edited or removed.
        Dim rejeitados = ValidarListaEnvioFuncionarios(arquivos, equipamento)
        _listaPessoasEnviadas.Clear()
        ' Split by PIS against the device list: non-"E" entries missing from the device are
        ' inserted, non-"E" entries present are edited, "E" entries present are removed, and an
        ' "E" entry absent from the device is skipped.
        Dim incluir = arquivos.FindAll(Function(funcSistema) funcSistema.Acao <> "E" AndAlso Not equipamento.Any(Function(funcEquipamento) funcSistema.Pis = funcEquipamento.Pis))
        Dim alterar = arquivos.FindAll(Function(funcSistema) funcSistema.Acao <> "E" AndAlso equipamento.Any(Function(funcEquipamento) funcSistema.Pis = funcEquipamento.Pis))
        Dim excluir = arquivos.FindAll(Function(funcSistema) funcSistema.Acao = "E" AndAlso equipamento.Any(Function(funcEquipamento) funcSistema.Pis = funcEquipamento.Pis))

        _total = alterar.Count + excluir.Count + incluir.Count
        ' Raised once before any post so the listener knows the total at the start.
        Call DispararEventoProgresso()

        ' Inserts, edits and removals run in this order; once Cancelar is set, the current loop
        ' stops at its next item and the later loops return at once.
        Call IncluirFuncionarios(incluir)
        Call AlterarFuncionarios(alterar)
        Call ExcluirFuncionarios(excluir)

        ' Written even after a cancel. The list holds only the employees posted in this send.
        _arquivos.SalvarEnvioOK(_listaPessoasEnviadas)

        ' Rejections are reported only after the sends, and only when there are any.
        If rejeitados.Count > 0 Then
            RaiseEvent ListaRejeitados(rejeitados)
        End If
    End Sub
    Private Function ValidarListaEnvioFuncionarios(listaArquivo As List(Of Funcionario), listaEquipamento As List(Of Funcionario)) As List(Of EnvioRejeitado)
        Dim rejeitados As New List(Of EnvioRejeitado)


        ' First pass: an empty identifier is rejected unless the entry is a removal, and an
        ' identifier longer than eight characters is rejected whatever the action.
        listaArquivo.FindAll(Function(funcSistema) (funcSistema.NumeroIdentificador.Equals("") AndAlso funcSistema.Acao <> "E") OrElse funcSistema.NumeroIdentificador.Length > 8
        ).ForEach(Sub(f)
                      rejeitados.Add(New EnvioRejeitado() With {
                                     .Motivo = "Nº Identificador inválido. Tamanho de 1 a 8 dígitos.",
                                     .Funcionario = f})
                  End Sub)

        ' Removes rejected entries from the caller's list, the same list EnviarFuncionarios
        ' partitions afterwards.
        rejeitados.ForEach(Sub(rejFuncSis)
                               listaArquivo.Remove(rejFuncSis.Funcionario)
                           End Sub)


        ' Second pass, over what survived: a non-removal whose identifier the device already holds
        ' for a different PIS is rejected, such as file PIS 111 with identifier 5 when the device
        ' has identifier 5 under PIS 222.
        listaArquivo.FindAll(Function(funcSistema) listaEquipamento.Any(
                                 Function(funcEquip) funcSistema.Acao <> "E" AndAlso
                                     funcSistema.NumeroIdentificador = funcEquip.NumeroIdentificador AndAlso funcSistema.Pis <> funcEquip.Pis)
        ).ForEach(Sub(f)
                      rejeitados.Add(New EnvioRejeitado() With {
                                     .Motivo = "Nº Identificador cadastrado para outro PIS",
                                     .Funcionario = f})
                  End Sub)

        ' Runs over all rejections again; entries from the first pass are already gone and stay
        ' unaffected.
        rejeitados.ForEach(Sub(rejFuncSis)
                               listaArquivo.Remove(rejFuncSis.Funcionario)
                           End Sub)

        Return rejeitados
    End Function
    Private Sub ReceberMarcacoesFiltroNSR(de As String)
        Dim ultimoNSR As String = ObterUltimoNsr()

        ' Equal text means no new records; an empty batch is still saved and the device is not
        ' asked for records.
        If ultimoNSR.Equals(de) Then
            _arquivos.SalvarArquivoBatidas("", Nothing)
            Return
        End If

        ' The stored NSR was already received, so the range starts one past it; VB converts the
        ' text, so "1234" becomes "1235" and is later padded to "000001235".
        de += 1

        ReceberMarcacoes(de, ultimoNSR)
    End Sub
    Private Sub DispararEventoProgresso()
        If _total > 0 Then
            RaiseEvent Progresso(_total)
        End If
    End Sub
    Private Sub EnviarChaveRSA(hash() As Byte, pass As String)
        Dim chave As String = ByteArrayParaHexadecimal(hash, True)
        ' The plaintext bundles the hex AES key and the password for slot 1, the same slot named
        ' in the later /Exec call.
        Dim dadosCriptografar = String.Format("Key={0}&Slot=1&Pass={1}", chave, pass.Replace("-", ""))
        ' The device's public modulus comes from this reply's "Module" entry and is used for the
        ' RSA encryption.
        Dim keyRSA = _server.Get("/Key/GetKeyRSA", HttpHelper.TIMEOUT_PADRAO)
        Dim resultadoParse = _protocolo.Parse(keyRSA)

        Dim parametros As New DadosSerializados With {
            .Parametros = "RSA=" & EncriptarRSA2048(dadosCriptografar, resultadoParse("Module"), "101")
        }

        _server.Post("/Key/SetKeyAES", parametros, HttpHelper.TIMEOUT_PADRAO, Nothing)
    End Sub
    Private Sub SetarModoLegado()
        Dim bytesPass As Byte() = Criptografia.Encoding.GetBytes(_configuracoes.Senha)
        Dim hashAES As Byte() = CriarHashAES()
        ' The password travels only as the hex of its SHA-256 hash, both in the RSA bundle and in
        ' the legacy command.
        Dim hashed = SHA256.Create().ComputeHash(bytesPass)
        Dim senhaHex As String = ByteArrayParaHexadecimal(hashed, False)

        ' The AES key must reach the device before the command below, which is encrypted under it.
        Call EnviarChaveRSA(hashAES, senhaHex)

        ' Path and parameters are encrypted together as one string; the password hex is escaped
        ' for the protocol before joining.
        Dim dados As String = "/Key/SetLegacy" & "&" &
                        "PROTOCOL_LEGACY=1" & "&" &
                        String.Format("AUT={0}&", Somente_Numeros(_configuracoes.CPF)) &
                        String.Format("Pass={0}", _protocolo.InserirCaracterEscape(senhaHex))

        Dim encriptado As String = EncriptarAESCBC(dados, hashAES)
        Dim parametros As New DadosSerializados With {
            .Parametros = String.Format("Slot=1&Crypto={0}", encriptado)
        }

        _server.Post("/Exec", parametros, HttpHelper.TIMEOUT_PADRAO, hashAES)
    End Sub
    Public Sub New()
        ' Configuration is loaded once per instance and the HTTP helper is bound to its IP, so a
        ' changed address needs a new instance.
        _configuracoes = New ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(CaminhoAplicacao, CodigoEquipamento)
        _server = New HttpHelper(_configuracoes.IP)
        _arquivos = New FileHelper
        _protocolo = New ProtocoloCyvinix
    End Sub
    Public Function ExecutarOperacao(operacao As TipoOperacao) As ResultadoOperacao
        Try
            ' An invalid configuration returns an error before any network traffic.
            If Not _configuracoes.ValidarConfiguracao() Then
                Return ResultadoOperacao.ComErro("Arquivo de configurações inválido.")
            End If

            'código para conexão sem necessidade de parear o rep
            Try
                ' A normal reply needs nothing more; a deprecated-command error triggers legacy
                ' setup, an invalid-URI error is ignored, and any other protocol error ends the
                ' operation.
                _server.Get("/Key/GetLegacy", HttpHelper.TIMEOUT_PADRAO)
            Catch ex As RepProtocolException When ex.ErrorCode = CodigoErro.COMMAND_DEPRECATED
                SetarModoLegado()
            Catch ex As RepProtocolException When ex.ErrorCode = CodigoErro.REMOTE_PROTOCOL_INVALID_URI
            End Try

            Select Case operacao
                Case TipoOperacao.ENVIAR_DATA_HORA
                    ' Sends this machine's local time.
                    EnviarDataHora(Now)

                Case TipoOperacao.ENVIAR_EMPREGADOR
                    EnviarEmpregador()

                Case TipoOperacao.ENVIAR_FUNCIONARIOS
                    EnviarFuncionarios()

                Case TipoOperacao.RECEBER_MARCACOES
                    ' Starts after the NSR stored in the configuration.
                    ReceberMarcacoesFiltroNSR(_configuracoes.NSR)

                Case TipoOperacao.RECEBER_STATUS_EQUIPAMENTO
                    ReceberStatusEquipamento()
            End Select

            Return ResultadoOperacao.ComConteudo(RetornaDescricaoValorEnum(operacao))
        Catch ex As FileNotFoundException
            Return ResultadoOperacao.ComErro(ex.Message)
        Catch ex As WebException
            Return ResultadoOperacao.ComErro(ex.Message)
        Catch ex As RepProtocolException
            ' Protocol errors are reported by their error code's description, not the exception
            ' message.
            Return ResultadoOperacao.ComErro(RetornaDescricaoValorEnum(ex.ErrorCode))
        Catch ex As Exception
            ' Only unexpected exceptions are logged; the typed ones above just return a message.
            GravaErro(ex)
            Return ResultadoOperacao.ComErro(ex.Message)
        Finally
            ' Clears any cancel request so the next operation starts fresh, whether this one
            ' finished, failed or was cancelled.
            Cancelar = False
        End Try
    End Function
#Region "Código para cancelamento de processo"
    ''' <summary>
    ''' Checked before each employee and each record block; cleared when an operation ends. Work
    ''' already sent is not undone.
    ''' </summary>
    Public Cancelar As Boolean
#End Region
End Class
