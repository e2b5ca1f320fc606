Imports System.IO
Imports FenriTra
Imports Xunit

''' <summary>
''' Cada operação do FenriTra, por ExecutarOperacao como as telas a chamam, contra o
''' relógio substituto, cada teste no seu endereço 127.0.0.x.
''' </summary>
Public Class OperacoesTestes

    <Fact>
    Public Sub StatusDoEquipamentoPassaAntesOEquipamentoParaModoLegado()
        ' Each test gets its own 127.0.0.x address, and the Using block disposes the environment
        ' when the test ends.
        Using ambiente As New Ambiente("127.0.0.11")
            Dim fenriTra As New FenriTra.FenriTra
            Dim status As DataTable = Nothing
            ' The status table reaches the caller only through the RecebeStatus event, not through
            ' the returned result, so the handler must be attached before ExecutarOperacao runs.
            AddHandler fenriTra.RecebeStatus, Sub(dados) status = dados

            Dim resultado = fenriTra.ExecutarOperacao(TipoOperacao.RECEBER_STATUS_EQUIPAMENTO)

            Assert.Equal("Informações do equipamento recebidas com êxito", resultado.Conteudo)
            ' The helper finds the row whose Informação column equals the given label and returns
            ' its Valor column; indexing (0) throws when no row matches, which fails the test.
            Dim valor = Function(informacao As String) status.Select(String.Format("Informação = '{0}'", informacao))(0)("Valor")
            Assert.Equal("Pouco papel na impressora", valor("Impressora"))
            Assert.Equal("000000007", valor("Último NSR"))
            Assert.Equal("0", valor("Funcionários cadastrados"))
            Assert.Equal("Carregada", valor("Status"))
            ' Reading the status is expected to leave the substitute clock in legacy mode, and a
            ' second, fresh FenriTra instance must still read the status without error.
            Assert.True(ambiente.Relogio.ModoLegado)
            Assert.False(New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.RECEBER_STATUS_EQUIPAMENTO).Erro)
        End Using
    End Sub

    <Fact>
    Public Sub EnviarDataHoraAcertaORelogioPeloPC()
        Using ambiente As New Ambiente("127.0.0.12")
            ' The clock starts far from the PC time, so a value within five seconds of Now can
            ' only come from the send.
            ambiente.Relogio.DataHora = New Date(2001, 1, 1)
            Assert.False(New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_DATA_HORA).Erro)
            Assert.InRange((ambiente.Relogio.DataHora - Now).TotalSeconds, -5, 5)
        End Using
    End Sub

    <Fact>
    Public Sub EnviarEmpresaIncluiEDepoisAltera()
        Using ambiente As New Ambiente("127.0.0.13")
            ' Both sends use the same data except the name: the first is expected to include the
            ' company, the second to change it, and the final check reads all five stored fields
            ' from the clock.
            ambiente.GravarEmpresa("EMPRESA DE TESTE LTDA")
            Assert.Equal("Empresa enviada com êxito", New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_EMPREGADOR).Conteudo)
            ambiente.GravarEmpresa("EMPRESA NOVA LTDA")
            Assert.False(New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_EMPREGADOR).Erro)

            Dim empregador = ambiente.Relogio.Empregador
            Assert.Equal({"12345678000190", "123456789012", "2", "EMPRESA NOVA LTDA", "RUA DAS FLORES, 100"},
                         {empregador("CNPJ"), empregador("CEI"), empregador("TIPO"), empregador("NOME"), empregador("END")})
        End Using
    End Sub

    <Fact>
    Public Sub EnviarFuncionariosIncluiAlteraExcluiERejeita()
        Using ambiente As New Ambiente("127.0.0.14")
            ' The first round puts three employees on the clock, so the second round has records
            ' to alter, delete and collide with.
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("2", "MARIA", "012345678902", "I"),
                                        Ambiente.LinhaFuncionario("3", "OUTRO – FILHO", "012345678999", "I"),
                                        Ambiente.LinhaFuncionario("4", "CARLOS", "012345678906", "I"))
            Assert.False(New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_FUNCIONARIOS).Erro)

            ' The second round mixes an identifier with leading zeros, an alteration, an empty
            ' identifier, a nine-digit identifier, identifier 3 reused for another PIS, a deletion
            ' of a sent employee and a deletion of one never sent.
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("00000001", "JOSÉ DA CONCEIÇÃO", "012345678901", "I"),
                                        Ambiente.LinhaFuncionario("2", "MARIA SOUZA", "012345678902", "A"),
                                        Ambiente.LinhaFuncionario("", "SEM IDENTIFICADOR", "012345678903", "I"),
                                        Ambiente.LinhaFuncionario("123456789", "IDENTIFICADOR LONGO", "012345678904", "I"),
                                        Ambiente.LinhaFuncionario("3", "ANTONIO", "012345678905", "I"),
                                        Ambiente.LinhaFuncionario("4", "CARLOS", "012345678906", "E"),
                                        Ambiente.LinhaFuncionario("5", "NUNCA ENVIADO", "012345678907", "E"))
            Dim fenriTra As New FenriTra.FenriTra
            Dim rejeitados As List(Of EnvioRejeitado) = Nothing, passos As New List(Of Integer)
            AddHandler fenriTra.ListaRejeitados, Sub(lista) rejeitados = lista
            AddHandler fenriTra.Progresso, Sub(total) passos.Add(total)

            Assert.Equal("Funcionários enviados com êxito", fenriTra.ExecutarOperacao(TipoOperacao.ENVIAR_FUNCIONARIOS).Conteudo)

            ' On the clock, accented letters come back without accents and leading zeros are
            ' dropped from the identifier ("00000001" becomes 1). The deleted employee is gone,
            ' and the record whose identifier clashed keeps its first-round data.
            Assert.Equal({"MARIA SOUZA,012345678902,2", "OUTRO – FILHO,012345678999,3", "JOSE DA CONCEICAO,012345678901,1"},
                         ambiente.Relogio.Funcionarios.Select(Function(f) f("NOME") & "," & f("PIS") & "," & f("KBD")))
            ' envio_ok.txt gets the PIS of each accepted inclusion, alteration and deletion, in
            ' input order. The deletion of an employee never sent appears neither here nor among
            ' the rejected.
            Assert.Equal({"012345678901", "012345678902", "012345678906"}, File.ReadAllLines(ambiente.Pasta & "envio_ok.txt"))
            ' Expected rejections are the empty identifier, the nine-digit identifier and the
            ' reused identifier. Only the third carries the clash message.
            Assert.Equal({"012345678903", "012345678904", "012345678905"}, rejeitados.Select(Function(r) r.Funcionario.Pis))
            Assert.Equal("Nº Identificador cadastrado para outro PIS", rejeitados(2).Motivo)
            ' The handler receives 3 on each of four calls, so the argument is a fixed total
            ' rather than a running count.
            Assert.Equal({3, 3, 3, 3}, passos)
        End Using
    End Sub

    <Fact>
    Public Sub CancelarParaAntesDoProximoFuncionarioSoNoEnvioCorrente()
        Using ambiente As New Ambiente("127.0.0.15")
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("1", "ANA", "012345678901", "I"),
                                        Ambiente.LinhaFuncionario("2", "BIA", "012345678902", "I"))
            Dim fenriTra As New FenriTra.FenriTra
            Dim passos As Integer = 0
            ' Cancelar is set on the second progress call. Only the first employee is expected on
            ' the clock, so the flag is checked before each next employee is sent.
            AddHandler fenriTra.Progresso, Sub(total)
                                               passos += 1
                                               If passos = 2 Then fenriTra.Cancelar = True
                                           End Sub
            fenriTra.ExecutarOperacao(TipoOperacao.ENVIAR_FUNCIONARIOS)
            Assert.Equal({"012345678901"}, ambiente.Relogio.Funcionarios.Select(Function(f) f("PIS")))

            ' The same instance sends both employees on the next call, so Cancelar does not carry
            ' over into a new ExecutarOperacao.
            fenriTra.ExecutarOperacao(TipoOperacao.ENVIAR_FUNCIONARIOS)
            Assert.Equal(2, ambiente.Relogio.Funcionarios.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RejeitadosSalvosEmArquivoUmPorLinha()
        ' No clock is needed here, only the environment's folder.
        Using ambiente As New Ambiente("127.0.0.16", comRelogio:=False)
            Dim arquivo = ambiente.Pasta & "rejeitados.txt"
            Dim funcionario As New Funcionario With {.NumeroIdentificador = "0012", .Nome = "JOÃO", .Pis = "12345678901"}
            ' Call is required because a Visual Basic statement cannot begin with New.
            Call New FileHelper().SalvarFuncionariosRejeitados(arquivo, New List(Of EnvioRejeitado) From {
                New EnvioRejeitado With {.Funcionario = funcionario, .Motivo = "Nº Identificador cadastrado para outro PIS"}})

            Dim linha = File.ReadAllLines(arquivo, encodingWindows1252).Single()
            ' Each line holds the identifier without leading zeros ("0012" becomes "12") padded to
            ' 20, the name without accents padded to 100, and the PIS zero-filled to 12 digits and
            ' padded to 20. The reason comes last, and single spaces separate the fields.
            Assert.Equal("12".PadRight(20) & " " & "JOAO".PadRight(100) & " " & "012345678901".PadRight(20) & " Nº Identificador cadastrado para outro PIS", linha)
        End Using
    End Sub

    <Fact>
    Public Sub ReceberMarcacoesGravaSoAsBatidasNovasESalvaONsr()
        ' With the saved NSR at 2, only records from NSR 3 on are written. The second run adds
        ' none, so the file holds no duplicates.
        Using ambiente As New Ambiente("127.0.0.17", nsr:="2")
            Assert.Equal("Marcações recebidas com êxito", New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.RECEBER_MARCACOES).Conteudo)
            Assert.False(New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.RECEBER_MARCACOES).Erro)

            Assert.Equal({"000000003301220261200012345678902", "000000004311220261800012345678901", "000000005021220260815012345678902",
                          "000000006021220261700012345678901", "000000007031220260800012345678901"},
                         File.ReadAllLines(ambiente.Pasta & "registros.txt").Select(Function(l) l.TrimStart(ChrW(&HFEFF))))
            ' The second line of the configuration file holds the NSR, updated to the last one
            ' received.
            Assert.Equal("7", File.ReadAllLines(ambiente.Pasta & "fenritra_config1.ini")(1))
        End Using
    End Sub

    <Fact>
    Public Sub ErrosViramMensagens()
        Using ambiente As New Ambiente("127.0.0.18", nsr:="50")
            ' Asking for records after NSR 50 is expected to come back as this message, not as an
            ' exception.
            Assert.Equal("Comando inválido para o equipamento", New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.RECEBER_MARCACOES).MensagemErro)

            ' A configuration with three lines instead of five is rejected with this message.
            File.WriteAllLines(ambiente.Pasta & "fenritra_config1.ini", {"127.0.0.18", "1", "529.982.247-25"})
            Assert.Equal("Arquivo de configurações inválido.", New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_DATA_HORA).MensagemErro)

            File.WriteAllLines(ambiente.Pasta & "fenritra_config1.ini", {"127.0.0.19", "1", "529.982.247-25", "segredo", New String("A"c, 64)})
            Dim semRelogio = New FenriTra.FenriTra().ExecutarOperacao(TipoOperacao.ENVIAR_DATA_HORA)
            Assert.True(semRelogio.Erro)
            Assert.Contains("refused", semRelogio.MensagemErro, StringComparison.OrdinalIgnoreCase)

            ' Um relógio que aceita a conexão e nunca responde: o tempo esgotado da quarta tentativa chega a quem chamou.
            Dim mudo As New Net.Sockets.TcpListener(Net.IPAddress.Parse("127.0.0.19"), 80)
            mudo.Start()
            ' Post is called directly, so the WebException reaches the test instead of becoming a
            ' message. The listener accepts connections but never answers.
            Dim esgotado = Assert.Throws(Of Net.WebException)(Function() New HttpHelper("127.0.0.19").Post("MRP/RTC/SetTime", New DadosSerializados, 300))
            ' The listener is stopped only after the throw, so every attempt meets a silent peer.
            mudo.Stop()
            Assert.Equal(Net.WebExceptionStatus.Timeout, esgotado.Status)
        End Using
    End Sub

End Class
