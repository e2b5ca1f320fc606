' Picks which form the program opens, and with what shared settings, from the command line. The
' first argument chooses the mode: "bob=…" fills the equipment list for the status form, while
' "config", "envio" or "coleta" pick their form and need the equipment code as the second
' argument. Switches from the third argument on set scheduling flags in the shared module. Any
' exception logs the error, shows an alert and cancels startup.
Imports System.IO
Imports System.Collections.ObjectModel

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim tipo As TipoOper = TipoOper.Nenhuma
            Try
                ' The trailing backslash is needed because later code appends bare file names to
                ' this path.
                CaminhoSistema = System.Windows.Forms.Application.StartupPath & "\"
                Global.FenriTra.modPRINCIPAL.CaminhoAplicacao = CaminhoSistema
                ' Opening with append False empties envio_ok.txt, or creates it, on every start.
                Dim arqEnvio As New StreamWriter(CaminhoSistema & "envio_ok.txt", False)
                arqEnvio.Write("")
                arqEnvio.Close()

                Dim argumentos As ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
                ' With no arguments, reading index 0 throws, so startup is cancelled by the Catch.
                If argumentos(0).ToLower().Trim().StartsWith("bob") Then
                    tipo = TipoOper.StatusBobina
                    ' The text after "=" is split on commas; for example, "bob=3,7" adds 3 and 7,
                    ' and a non-numeric item makes CInt throw.
                    For Each equip As String In argumentos(0).Substring(argumentos(0).IndexOf("=") + 1).Split(","c)
                        equipsBobina.Add(CInt(equip))
                    Next
                Else
                    Select Case argumentos(0).ToLower().Trim()
                        Case "config"
                            tipo = TipoOper.Config
                        Case "envio"
                            tipo = TipoOper.Envio
                        Case "coleta"
                            tipo = TipoOper.Coleta
                    End Select
                    ' For example, "envio 12 /lista" gives equipment code 12.
                    cod_equipamento = CInt(argumentos(1))
                    Global.FenriTra.modPRINCIPAL.CodigoEquipamento = cod_equipamento
                End If

                ' Switches are read from index 2 in both modes, and unknown ones are ignored.
                For s As Integer = 2 To argumentos.Count - 1
                    Select Case argumentos(s).ToLower().Trim()
                        Case "/datahora"
                            AgendDataHora = True
                        Case "/lista"
                            AgendLista = True
                        Case "/horarios"
                            AgendHorarios = True
                        Case "/sirene"
                            AgendSirene = True
                        Case "/coleta"
                            AgendColeta = True
                    End Select
                Next
                argumentos = Nothing

                If AgendDataHora Or AgendLista Or AgendHorarios Or AgendSirene Or AgendColeta Then RodandoServico = True

                Select Case tipo
                    Case TipoOper.Config
                        MainForm = My.Forms.frmCONFIG
                    Case TipoOper.Envio
                        MainForm = My.Forms.frmENVIO
                    Case TipoOper.Coleta
                        MainForm = My.Forms.frmCOLETA
                    Case TipoOper.StatusBobina
                        MainForm = My.Forms.frmBOBINA
                    ' A first argument that matches no mode leaves tipo as Nenhuma and lands here.
                    Case Else
                        Throw New ArgumentException("Parâmetros inválidos", "Tipo")
                End Select
            Catch ex As Exception
                GravaErro(ex)
                Mensagem("Houve um erro ao iniciar a aplicação. Verifique se os parâmetros informados estão corretos.", MsgBoxStyle.Critical)
                ' Cancelled, so no form opens and the program ends.
                e.Cancel = True
            End Try
        End Sub

    End Class

End Namespace
