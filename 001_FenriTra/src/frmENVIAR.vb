''' <summary>
''' Sends date/time, employer data and the employee list through a FenriTra instance, either on load
''' when the scheduled flags are set or from the links. Each send runs ExecutarOperacao on a worker
''' thread while the UI thread waits and keeps pumping messages, so the progress panel and the
''' Cancel button stay usable. Progress and rejection events are handed to the UI thread with
''' BeginInvoke or Invoke. While a send runs SecPANEL1 is disabled, and FormClosing uses that to
''' refuse closing. With RodandoServico set, the scheduled sends run one after another, rejections
''' are saved to a file and the form closes itself.
''' </summary>
Public Class frmENVIAR

    Private WithEvents _comunicacao As FenriTra

    Private Sub frmENVIAR_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        CentralizaObjeto(Me.pnlCOMUNICACAO, Me)
        ' Created before any send, because every send and the Cancel button use this one instance.
        _comunicacao = New FenriTra
        ' The sends run in a fixed order: date/time, then employer, then employees. Each call
        ' returns only after its worker finishes and its message is dismissed, so they never
        ' overlap.
        If AgendDataHora Then
            EnviarDataHora()
        End If
        If AgendEmpregador Then
            EnviarEmpresa()
        End If
        If AgendLista Then
            EnviarFuncionarios()
        End If
        ' By this point every send has re-enabled SecPANEL1, so FormClosing does not cancel this
        ' close.
        If RodandoServico = True Then
            Me.Close()
        End If
    End Sub

    Private Sub lnkENVIAR_DATA_HORA_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkENVIAR_DATA_HORA.LinkClicked
        EnviarDataHora()
    End Sub

    Private Sub btnFECHAR_Click(sender As System.Object, e As System.EventArgs) Handles btnFECHAR.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enquanto um envio roda (links desabilitados), a tela não fecha; para pará-lo, Cancelar.
    ''' </summary>
    Private Sub frmENVIAR_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not Me.SecPANEL1.Enabled
    End Sub

    Private Sub lnkENVIAR_FUNCIONARIOS_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkENVIAR_FUNCIONARIOS.LinkClicked
        EnviarFuncionarios()
    End Sub

    Private Sub btnCANCELAR_COMUNICACAO_Click(sender As System.Object, e As System.EventArgs) Handles btnCANCELAR_COMUNICACAO.Click
        ' This only sets a flag on the running operation. The waiting loop in the send method ends
        ' once the worker thread returns.
        _comunicacao.Cancelar = True
    End Sub

    Private Sub lnkENVIAR_EMPRESA_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkENVIAR_EMPRESA.LinkClicked
        EnviarEmpresa()
    End Sub

    Private Sub ReceberRejeitados(ByVal rejeitados As List(Of EnvioRejeitado)) Handles _comunicacao.ListaRejeitados
        If RodandoServico Then
            Dim fh As New FileHelper
            ' The timestamp uses hyphens instead of slashes and colons because those characters
            ' are not allowed in Windows file names.
            fh.SalvarFuncionariosRejeitados(String.Format("ListaRejeitados {0}.txt", Now.ToString("dd-MM-yy HH-mm-ss")), rejeitados)
        Else
            Dim frm As New frmREJEITADAS
            frm.AdicionarListaRejeitados(rejeitados)
            ' Invoke waits until the dialog is closed, so the thread that raised the event is held
            ' until the user dismisses the list.
            Me.Invoke(Sub()
                          frm.ShowDialog()
                          frm.Dispose()
                      End Sub)
        End If
    End Sub

    Private Sub AtualizarProgressBar(total As Integer) Handles _comunicacao.Progresso
        ' BeginInvoke does not wait. Each event sets Maximum to total and advances the bar by one.
        ' For example, with total 40, the third event shows value 3 and the caption "Comunicando",
        ' a line break, then "(3/40)".
        Me.BeginInvoke(Sub()
                           Me.prbPROC.Style = Windows.Forms.ProgressBarStyle.Blocks
                           Me.prbPROC.Maximum = total
                           Me.prbPROC.Step = 1
                           Me.prbPROC.PerformStep()
                           Me.Label37.Text = String.Format("Comunicando {0} ({1}/{2})", Environment.NewLine, Me.prbPROC.Value, total)
                       End Sub)
    End Sub

    Private Sub EnviarDataHora()
        Me.pnlCOMUNICACAO.Visible = True
        Me.pnlCOMUNICACAO.BringToFront()
        Me.SecPANEL1.Enabled = False
        Dim resultado As New ResultadoOperacao
        ' The lambda replaces resultado. It is read only after the loop below sees the thread is
        ' no longer alive.
        Dim thread As New Threading.Thread(
            Sub()
                resultado = _comunicacao.ExecutarOperacao(TipoOperacao.ENVIAR_DATA_HORA)
            End Sub)
        thread.Start()
        ' Checks the worker every 50 ms and processes UI messages in between, so the panel
        ' repaints and Cancel can be clicked.
        While thread.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        If resultado.Erro Then
            Mensagem(resultado.MensagemErro, MessageBoxIcon.Warning, MessageBoxButtons.OK)
        Else
            Mensagem(resultado.Conteudo, MessageBoxIcon.Information, MessageBoxButtons.OK)
        End If
        ' Re-enabled only after the message is closed, which is when FormClosing starts allowing
        ' the form to close again.
        Me.SecPANEL1.Enabled = True
        Me.pnlCOMUNICACAO.Visible = False
    End Sub

    Private Sub EnviarEmpresa()
        Me.pnlCOMUNICACAO.Visible = True
        Me.pnlCOMUNICACAO.BringToFront()
        Me.SecPANEL1.Enabled = False
        Dim resultado As New ResultadoOperacao
        ' Same sequence as EnviarDataHora, with the employer operation.
        Dim thread As New Threading.Thread(
                   Sub()
                       resultado = _comunicacao.ExecutarOperacao(TipoOperacao.ENVIAR_EMPREGADOR)
                   End Sub)
        thread.Start()
        While thread.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        If resultado.Erro Then
            Mensagem(resultado.MensagemErro, MessageBoxIcon.Warning, MessageBoxButtons.OK)
        Else
            Mensagem(resultado.Conteudo, MessageBoxIcon.Information, MessageBoxButtons.OK)
        End If
        Me.SecPANEL1.Enabled = True
        Me.pnlCOMUNICACAO.Visible = False
    End Sub
    Private Sub EnviarFuncionarios()
        Me.pnlCOMUNICACAO.Visible = True
        Me.pnlCOMUNICACAO.BringToFront()
        Me.SecPANEL1.Enabled = False
        Dim resultado As New ResultadoOperacao
        ' Same sequence as EnviarDataHora. Only this operation's progress events are followed by a
        ' reset below.
        Dim thread As New Threading.Thread(
                   Sub()
                       resultado = _comunicacao.ExecutarOperacao(TipoOperacao.ENVIAR_FUNCIONARIOS)
                   End Sub)
        thread.Start()
        While thread.IsAlive
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        If resultado.Erro Then
            Mensagem(resultado.MensagemErro, MessageBoxIcon.Warning, MessageBoxButtons.OK)
        Else
            Mensagem(resultado.Conteudo, MessageBoxIcon.Information, MessageBoxButtons.OK)
        End If
        Me.SecPANEL1.Enabled = True
        Me.pnlCOMUNICACAO.Visible = False
        ' Only the employee send switches the bar to blocks, so the marquee, count and caption
        ' are restored for the next send.
        Me.prbPROC.Style = Windows.Forms.ProgressBarStyle.Marquee
        ' Starting again from zero means the next send's first step shows 1.
        Me.prbPROC.Value = 0
        Me.Label37.Text = "Comunicando"
    End Sub

End Class
