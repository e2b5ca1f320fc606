Imports System.IO
Imports System.Windows.Forms
Imports FenriTra
Imports Xunit

''' <summary>
''' As telas como o programa as abre: CONFIG e ENV agendado.
''' </summary>
Public Class TelasTestes

    Private Shared Function Campo(tela As Form, nome As String) As Control
        ' Find searches nested containers; (0) throws when no control has that name.
        Return tela.Controls.Find(nome, True)(0)
    End Function

    <Fact>
    Public Sub ConcluirSalvaComNsrUmEFechaSemPerguntar()
        ' A fresh temporary folder makes the configuration file absent at the start of the test.
        CaminhoAplicacao = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(CaminhoAplicacao)
        CodigoEquipamento = 1
        ' RodandoServico is shared state, so it is reset at the end of the test.
        RodandoServico = True
        Dim tela As New frmCONFIGURACOES
        tela.Show()
        Campo(tela, "txtIP").Text = "127.0.0.1"
        Campo(tela, "txtCPF").Text = "529.982.247-25"
        Campo(tela, "txtSENHA").Text = "segredo"
        Campo(tela, "txtMASTERKEY").Text = New String("A"c, 64)
        ' NSR 0 is typed, but the file and the reopened screen show 1.
        Campo(tela, "txtNSR").Text = "0"
        CType(Campo(tela, "btnCONCLUIR"), Button).PerformClick()

        ' The five lines are IP, NSR, CPF, password and master key, in that order.
        Assert.Equal({"127.0.0.1", "1", "529.982.247-25", "segredo", New String("A"c, 64)},
                     File.ReadAllLines(CaminhoAplicacao & "fenritra_config1.ini"))
        Assert.Contains("Configurações salvas com êxito", File.ReadAllText(CaminhoAplicacao & "erro.txt"))

        Dim reaberta As New frmCONFIGURACOES
        reaberta.Show()
        Assert.Equal("1", Campo(reaberta, "txtNSR").Text)
        ' ResponderCaixas returns how many message boxes it answered while the action ran. An
        ' unchanged screen closes without asking.
        Assert.Equal(0, Ambiente.ResponderCaixas(AddressOf reaberta.Close))

        reaberta = New frmCONFIGURACOES
        reaberta.Show()
        ' Changing one field makes Close ask exactly one question.
        Campo(reaberta, "txtSENHA").Text = "outra"
        Assert.Equal(1, Ambiente.ResponderCaixas(AddressOf reaberta.Close))

        ' Com o arquivo aberto por outro programa, Concluir avisa o erro e a tela fica aberta.
        reaberta = New frmCONFIGURACOES
        reaberta.Show()
        ' FileShare.None makes the write fail while the lock is held.
        Using bloqueio = File.Open(CaminhoAplicacao & "fenritra_config1.ini", FileMode.Open, FileAccess.Read, FileShare.None)
            CType(Campo(reaberta, "btnCONCLUIR"), Button).PerformClick()
        End Using
        Assert.False(reaberta.IsDisposed)
        Assert.Contains("Houve um erro ao gravar o arquivo", File.ReadAllText(CaminhoAplicacao & "erro.txt"))
        reaberta.Dispose()
        RodandoServico = False
    End Sub

    <Fact>
    Public Sub EnvioAgendadoMandaTudoNaOrdemEFechaSozinho()
        Using ambiente As New Ambiente("127.0.0.20")
            ambiente.GravarEmpresa("EMPRESA DE TESTE LTDA")
            ambiente.GravarFuncionarios(Ambiente.LinhaFuncionario("1", "ANA", "012345678901", "I"),
                                        Ambiente.LinhaFuncionario("", "SEM IDENTIFICADOR", "012345678902", "I"))
            ambiente.Relogio.DataHora = New Date(2001, 1, 1)
            Dim pastaAtual = Environment.CurrentDirectory
            ' Flags and working directory are set before the form is built, because the scheduled
            ' sends run inside Show. The screen is already disposed when Show returns.
            Environment.CurrentDirectory = ambiente.Pasta
            AgendDataHora = True : AgendEmpregador = True : AgendLista = True
            Dim tela As New frmENVIAR
            tela.Show()
            ' Flags and directory are restored right away, so later tests open the screen without
            ' scheduling.
            AgendDataHora = False : AgendEmpregador = False : AgendLista = False
            Environment.CurrentDirectory = pastaAtual

            Assert.True(tela.IsDisposed)
            Assert.InRange((ambiente.Relogio.DataHora - Now).TotalSeconds, -5, 5)
            Assert.Equal("EMPRESA DE TESTE LTDA", ambiente.Relogio.Empregador("NOME"))
            Assert.Equal({"012345678901"}, ambiente.Relogio.Funcionarios.Select(Function(f) f("PIS")))
            Assert.Contains("SEM IDENTIFICADOR", File.ReadAllText(Directory.GetFiles(ambiente.Pasta, "ListaRejeitados *.txt").Single()))
            Assert.Contains("Funcionários enviados com êxito", File.ReadAllText(ambiente.Pasta & "erro.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub FecharDuranteOEnvioNaoFechaATelaNemInterrompeOEnvio()
        Using ambiente As New Ambiente("127.0.0.30")
            ' Builds twenty employees with PIS from i: for i=1, 12345678901 formatted to twelve
            ' digits gives "012345678901".
            ambiente.GravarFuncionarios(Enumerable.Range(1, 20).Select(Function(i) Ambiente.LinhaFuncionario(i.ToString(), "FUNCIONARIO " & i, (12345678900 + i).ToString("000000000000"), "I")).ToArray())
            RodandoServico = False
            Dim tela As New frmENVIAR
            tela.Show()
            Dim link = CType(Campo(tela, "lnkENVIAR_FUNCIONARIOS"), LinkLabel)
            ' This Windows Forms timer ticks on the UI thread, so it can fire during the send only
            ' if the send processes window messages.
            Dim fechar As New Timer With {.Interval = 300}
            AddHandler fechar.Tick, Sub()
                                        ' Stopping first makes the timer click Fechar only once.
                                        fechar.Stop()
                                        CType(Campo(tela, "btnFECHAR"), Button).PerformClick()
                                    End Sub
            ' O clique no link, com a tela já aberta, e Fechar 300 ms depois, no meio do envio.
            Ambiente.ResponderCaixas(Sub()
                                         fechar.Start()
                                         ' OnLinkClicked is protected, so reflection raises the
                                         ' first link's click as a user would.
                                         GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                     End Sub, DialogResult.OK)

            ' Fechar during the send is expected to be ignored: the screen stays open, all twenty
            ' employees arrive, and a later Close disposes it.
            Assert.False(tela.IsDisposed)
            Assert.Equal(20, ambiente.Relogio.Funcionarios.Count)
            tela.Close()
            Assert.True(tela.IsDisposed)
        End Using
    End Sub

End Class
