' Downloads records from a time-clock device and appends its punch records to batidas.txt. When
' the form is shown, RecebeAFD runs on a worker thread while the UI thread pumps messages, and
' then the form closes. RecebeAFD fetches records after the saved NSR into a temporary afd.rel
' file, filters that file, and saves the last NSR back to the configuration. Device progress
' events update the progress bar.
Imports Secullum.ControlsNet

Public Class frmCOLETA

    Private Sub RecebeAFD()

        Dim objREP As CyvinixREP = New CyvinixREP()
        AddHandler objREP.Progresso, AddressOf objREP_Progresso
        Dim Linha As String = ""
        Dim Batidas As New System.Text.StringBuilder
        Dim Config As CyvinixREP.stuConfig = objREP.CarregaConfig

        Try
            ' Removing any leftover afd.rel keeps the existence check after collection from
            ' reading an old file when ColetaAFD writes nothing.
            If System.IO.File.Exists(CaminhoSistema & "afd.rel") Then
                System.IO.File.Delete(CaminhoSistema & "afd.rel")
            End If
        Catch ex As Exception
            GravaErro(ex)
        End Try

        '*************************

        If objREP.Conectar(Config.IP) Then
            ' Collection resumes after the saved NSR, so a stored NSR of 120 requests records from
            ' 121 on.
            objREP.ColetaAFD(Config.NSR + 1, CaminhoSistema & "afd.rel")
            objREP.Desconectar()

            Try
                If System.IO.File.Exists(CaminhoSistema & "afd.rel") Then

                    Using stmRel As New System.IO.StreamReader(CaminhoSistema & "afd.rel")
                        While Not stmRel.EndOfStream
                            Linha = stmRel.ReadLine
                            ' Keeps only lines whose record type, right after the 9-digit NSR, is
                            ' "3" (punch records); lines of 11 characters or fewer are skipped.
                            If Linha.Length > 11 AndAlso Linha.Substring(9, 1) = "3" Then
                                Batidas.AppendLine(Linha)
                            End If
                        End While

                        stmRel.Close()
                    End Using

                    ' Linha still holds the last line read, of any record type, and its first 9
                    ' characters become the new saved NSR. An empty file leaves Linha as "" and
                    ' the configuration unchanged.
                    If Linha.Length > 9 Then
                        Linha = Linha.Substring(0, 9)

                        Dim nsr As Integer
                        If Integer.TryParse(Linha, nsr) Then
                            Config.NSR = nsr
                            objREP.SalvaConfig(Config)
                        End If

                    End If

                End If
            Catch ex As Exception
                modPRINCIPAL.GravaErro(ex)
            End Try
        End If

        ' The file is opened in append mode and written even when the connection failed, in which
        ' case nothing is added.
        Using stmBat As New System.IO.StreamWriter(CaminhoSistema & "batidas.txt", True)
            stmBat.Write(Batidas.ToString)
            stmBat.Close()
        End Using

        Try
            If System.IO.File.Exists(CaminhoSistema & "afd.rel") Then
                System.IO.File.Delete(CaminhoSistema & "afd.rel")
            End If
        Catch ex As Exception

        End Try

        '*************************

    End Sub

    Private Sub frmCOLETA_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        If cod_equipamento <= 0 Then
            Mensagem("Arquivo de configurações não encontrado", MsgBoxStyle.Critical)
        End If

        ' Pumping messages instead of blocking lets the worker's Invoke calls in objREP_Progresso
        ' run on the UI thread.
        Dim t As New Threading.Thread(AddressOf RecebeAFD)
        t.Start()
        While (t.IsAlive)
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        End While

        Me.Close()

    End Sub

    Private Sub btnCANCEL_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub objREP_Progresso(ByVal Total As Integer, ByVal Passo As Integer)

        ' Maximum is set before Value so that the value falls inside the new range.
        Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Maximum = Total))
        Me.Invoke(New MethodInvoker(Sub() ProgressBar1.Value = Passo))

    End Sub

    Private Sub frmCOLETA_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
