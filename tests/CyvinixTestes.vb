Imports System.IO
Imports System.Windows.Forms
Imports CYVINIX
Imports Xunit

''' <summary>
''' Cada tarefa do CYVINIX, pelo CyvinixREP e pelas telas, contra o relógio substituto.
''' </summary>
Public Class CyvinixTestes

    ''' <summary>
    ''' Points CYVINIX at the environment's folder and code 1, then connects to the IP read from
    ''' fenritra_config1.ini. The assertion fails the test at once if the server started by Ambiente
    ''' does not answer.
    ''' </summary>
    Private Shared Function Conectado(ambiente As Ambiente) As CyvinixREP
        ambiente.UsarNoCyvinix()
        Dim rep As New CyvinixREP
        Assert.True(rep.Conectar(rep.CarregaConfig().IP))
        Return rep
    End Function

    <Fact>
    Public Sub TelaDeConfiguracaoEhADoFenriTra()
        ' No server is started, because the screen only reads fenritra_config1.ini. txtIP is
        ' searched for in nested containers too.
        Using ambiente As New Ambiente("127.0.0.21", comRelogio:=False)
            Dim tela As New frmCONFIG
            tela.Show()
            Assert.Equal("127.0.0.21", tela.Controls.Find("txtIP", True)(0).Text)
            tela.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub ConectarFalhaSemConfiguracaoValidaOuSemRelogio()
        Using ambiente As New Ambiente("127.0.0.29", comRelogio:=False)
            ambiente.UsarNoCyvinix()
            ' The configuration is valid but nothing listens at this address, so the MRP/Status
            ' request fails and Conectar returns False.
            Assert.False(New CyvinixREP().Conectar("127.0.0.29"))
            File.WriteAllLines(ambiente.Pasta & "fenritra_config1.ini", {"127.0.0.29", "1", "529.982.247-25"})
            ' With three lines the configuration fails ValidarConfiguracao, so Conectar returns
            ' False before any request.
            Assert.False(New CyvinixREP().Conectar("127.0.0.29"))
        End Using
    End Sub

    <Fact>
    Public Sub EnviaDataHoraAcertaORelogio()
        Using ambiente As New Ambiente("127.0.0.22")
            ' The clock starts in 2001, so passing depends on the send having set it. The
            ' five-second range allows for the time the request takes.
            ambiente.Relogio.DataHora = New Date(2001, 1, 1)
            Assert.True(Conectado(ambiente).EnviaDataHora(Now))
            Assert.InRange((ambiente.Relogio.DataHora - Now).TotalSeconds, -5, 5)
        End Using
    End Sub

    <Fact>
    Public Sub EnviaEmpresaIncluiEDepoisAltera()
        Using ambiente As New Ambiente("127.0.0.23")
            ambiente.GravarEmpresa("PRIMEIRA LTDA")
            Dim rep = Conectado(ambiente)
            ' The server has no employer yet and answers "EMPLOYER:ERROR;", which has ERROR and no
            ' CNPJ, so SetEmployer is chosen.
            Assert.Equal(0, rep.EnviaEmpresa())
            ambiente.GravarEmpresa("SEGUNDA LTDA")
            ' Now MT/Employer lists the fields, including CNPJ, so EditEmployer is used and
            ' replaces the name.
            Assert.Equal(0, rep.EnviaEmpresa())
            Assert.Equal("SEGUNDA LTDA", ambiente.Relogio.Empregador("NOME"))
        End Using
    End Sub

    <Fact>
    Public Sub EnviaFuncionariosEmOrdemParaNoErroEAoCancelar()
        Using ambiente As New Ambiente("127.0.0.24")
            Dim rep = Conectado(ambiente)
            Dim passos As New List(Of String)
            AddHandler rep.Progresso, Sub(total, passo) passos.Add(passo & "/" & total)
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("1", "ANA", "012345678901", "I"),
                                        Ambiente.LinhaFuncionario("2", "BIA", "012345678902", "I"))
            Assert.Equal(0, rep.EnviaFuncionarios())

            ' Trace: ANA MARIA (action "A") replaces PIS 901 and BIA is removed. FANTASMA is not
            ' enrolled, so the server answers error 103 and the loop stops. NUNCA is never sent.
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("7", "ANA MARIA", "012345678901", "A"),
                                        Ambiente.LinhaFuncionario("2", "BIA", "012345678902", "E"),
                                        Ambiente.LinhaFuncionario("3", "FANTASMA", "012345678903", "E"),
                                        Ambiente.LinhaFuncionario("4", "NUNCA", "012345678904", "I"))
            Assert.Equal(Relogio.ServidorRelogio.ERRO_FUNCIONARIO_NAO_CADASTRADO, rep.EnviaFuncionarios())
            ' The name is set before the send, so it is the employee whose send failed.
            Assert.Equal("FANTASMA", rep.UltimoFuncionarioEnviado)
            ' The line's identifier ends up in the KBD field, hence "7" for the replaced employee.
            Assert.Equal({"ANA MARIA,7"}, ambiente.Relogio.Funcionarios.Select(Function(f) f("NOME") & "," & f("KBD")))
            Assert.Equal({"012345678901", "012345678902"}, File.ReadAllLines(ambiente.Pasta & "envio_ok.txt"))
            ' No step is reported for FANTASMA, because the error comes before RaiseEvent.
            ' envio_ok.txt still gets the two PIS sent before it, written in Finally.
            Assert.Equal({"1/2", "2/2", "1/4", "2/4"}, passos)

            ' After CAIO's progress event the flag is set, so DUDA is skipped and the return is 0.
            ' Only ANA MARIA and CAIO remain enrolled.
            AddHandler rep.Progresso, Sub(total, passo) rep.Cancelar = True
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("5", "CAIO", "012345678905", "I"),
                                        Ambiente.LinhaFuncionario("6", "DUDA", "012345678906", "I"))
            Assert.Equal(0, rep.EnviaFuncionarios())
            Assert.Equal(2, ambiente.Relogio.Funcionarios.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EnvioAgendadoMandaDataHoraEFuncionariosEFecha()
        Using ambiente As New Ambiente("127.0.0.25")
            ambiente.UsarNoCyvinix()
            ambiente.Relogio.DataHora = New Date(2001, 1, 1)
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("1", "ANA", "012345678901", "I"))
            ' These are CYVINIX's shared flags. RodandoServico is reset right after the run,
            ' because tests share them and run one at a time.
            CYVINIX.My.modPRINCIPAL.RodandoServico = True
            CYVINIX.My.modPRINCIPAL.AgendDataHora = True
            CYVINIX.My.modPRINCIPAL.AgendLista = True
            Dim tela As New frmENVIO
            Dim caixas = Ambiente.ResponderCaixas(Sub()
                                                      tela.Show()
                                                      Ambiente.Esperar(Function() tela.IsDisposed)
                                                  End Sub, DialogResult.OK)
            CYVINIX.My.modPRINCIPAL.RodandoServico = False

            Assert.True(tela.IsDisposed)
            ' The scheduled run must close the form by itself and open exactly one modal box,
            ' which ResponderCaixas answers with OK.
            Assert.Equal(1, caixas)
            Assert.InRange((ambiente.Relogio.DataHora - Now).TotalSeconds, -5, 5)
            Assert.Single(ambiente.Relogio.Funcionarios)
        End Using
    End Sub

    <Fact>
    Public Sub ColetaGravaAsBatidasDeQualquerDiaESalvaONsr()
        ' With NSR "2" in the config, collection starts at record 2. Running the screen twice
        ' checks that the second run adds nothing to batidas.txt.
        Using ambiente As New Ambiente("127.0.0.26", nsr:="2")
            ambiente.UsarNoCyvinix()
            For vez = 1 To 2
                Dim tela As New frmCOLETA
                tela.Show()
                Ambiente.Esperar(Function() tela.IsDisposed)
            Next

            ' Expected: records from the third onward whose type character (position 9) is "3",
            ' each once. The saved NSR must end at 7, the last one.
            Assert.Equal(Ambiente.Registros.Skip(2).Where(Function(r) r(9) = "3"c), File.ReadAllLines(ambiente.Pasta & "batidas.txt"))
            Assert.Equal("7", File.ReadAllLines(ambiente.Pasta & "fenritra_config1.ini")(1))
        End Using
    End Sub

    <Fact>
    Public Sub BobinaMostraUmaLinhaPorRelogio()
        Using ambiente As New Ambiente("127.0.0.27")
            File.WriteAllLines(ambiente.Pasta & "fenritra_config2.ini", {"127.0.0.28", "1", "529.982.247-25", "segredo", New String("A"c, 64)})
            CYVINIX.My.modPRINCIPAL.equipsBobina.AddRange({1, 2})
            Dim tela As New frmBOBINA
            tela.Show()
            ' The list is shared, so it is cleared once Show has run Load and filled the grid.
            CYVINIX.My.modPRINCIPAL.equipsBobina.Clear()

            Dim linhas = tela.Controls.OfType(Of DataGridView).Single().Rows.Cast(Of DataGridViewRow).Select(Function(l) l.Cells(0).Value & ":" & l.Cells(1).Value).ToList()
            Assert.Equal("1:Pouco papel na impressora", linhas(0))
            Assert.StartsWith("2:Error", linhas(1))
            tela.Dispose()
        End Using
    End Sub

End Class
