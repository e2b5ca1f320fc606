' Reads the command line at startup: the first argument is the equipment code, the second chooses
' which form opens, and any further options set scheduling flags. It fills the shared application
' path and flags, then sets the main form or ends the process when the arguments give no form.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim formInicial As Form = Nothing

            Try
                ' The trailing backslash is needed because settings file names are built by plain
                ' concatenation onto this path.
                CaminhoAplicacao = My.Application.Info.DirectoryPath
                If Not CaminhoAplicacao.EndsWith("\") Then
                    CaminhoAplicacao &= "\"
                End If

                ' A non-numeric code leaves CodigoEquipamento at 0; fewer than two arguments
                ' throws and ends the program in the Catch.
                Integer.TryParse(My.Application.CommandLineArgs(0), CodigoEquipamento)
                Dim acao As String = My.Application.CommandLineArgs(1)

                If My.Application.CommandLineArgs.Count > 2 Then
                    For indice As Integer = 2 To My.Application.CommandLineArgs.Count - 1
                        ' Options are matched case-insensitively, and any unrecognized option
                        ' still sets RodandoServico.
                        Dim parametro As String = My.Application.CommandLineArgs(indice).ToLower()
                        Select Case parametro
                            Case "/datahora"
                                AgendDataHora = True
                            Case "/lista"
                                AgendLista = True
                            Case "/empregador"
                                AgendEmpregador = True
                            Case "/coleta"
                                AgendColeta = True
                            Case Else
                                RodandoServico = True
                        End Select
                    Next
                End If

                If AgendDataHora Or AgendLista Or AgendEmpregador Or AgendColeta Then
                    RodandoServico = True
                End If

                ' Any action other than CONFIG, ENV or REC leaves formInicial Nothing, which ends
                ' the application below.
                Select Case acao.ToUpper()
                    Case "CONFIG"
                        formInicial = My.Forms.frmCONFIGURACOES
                    Case "ENV"
                        formInicial = My.Forms.frmENVIAR
                    Case "REC"
                        formInicial = My.Forms.frmRECEBER
                End Select
            Catch ex As Exception
                MsgBox("Parâmetros incorretos", MsgBoxStyle.Critical)
                End
            End Try

            If formInicial Is Nothing Then
                End
            Else
                My.Application.MainForm = formInicial
            End If
        End Sub

    End Class

End Namespace
