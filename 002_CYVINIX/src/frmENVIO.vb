''' <summary>
''' Sends the company record, the employee list and the current date and time to a device at the IP
''' from the configuration read in Load. Each link handler disables the links, shows the progress
''' panel and starts a worker thread. It then waits on the UI thread in a 50 ms Sleep and DoEvents
''' loop until the worker ends, and restores the links. Workers share one CyvinixREP and connect,
''' send and disconnect it per operation. For the employee send, the Progresso handler writes passo
''' and total, the UI loop reads them, and Cancel raises objREP.Cancelar. In service mode, Shown
''' runs the scheduled sends directly and closes.
''' </summary>
Public Class frmENVIO
    Dim objREP As New CyvinixREP()

    ''' <summary>
    ''' Only Load fills this, so every send's connection depends on Load having run first.
    ''' </summary>
    Dim dados_equip As CyvinixREP.stuConfig

    Private Sub btnFECHAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFECHAR.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enquanto um envio roda (links bloqueados), a tela não fecha; para pará-lo, Cancelar.
    ''' </summary>
    Private Sub frmENVIO_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Checking lnkDATAHORA alone is enough because BloqueiaLinks always switches all three
        ' links together.
        e.Cancel = Not Me.lnkDATAHORA.Enabled
    End Sub

    Private Sub lnkEMPRESA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEMPRESA.LinkClicked
        BloqueiaLinks(False)

        ' Cancel is hidden here because btnCANCEL checks the field t, and this send uses a local
        ' thread instead.
        btnCANCEL.Visible = False

        ProgressBar1.Style = ProgressBarStyle.Marquee

        pnlPROGRESSO.Visible = True

        Dim t As New System.Threading.Thread(AddressOf EnviaEmpresa)

        t.Start()

        ' The form keeps repainting because DoEvents handles pending messages on every 50 ms pass.
        While t.IsAlive

            System.Threading.Thread.Sleep(50)

            Application.DoEvents()

        End While

        btnCANCEL.Visible = True

        pnlPROGRESSO.Visible = False

        BloqueiaLinks(True)

    End Sub

    Private Sub EnviaEmpresa()
        Dim msg_erro As String = ""

        If objREP.Conectar(dados_equip.IP) Then
            Dim cod_erro As Integer = objREP.EnviaEmpresa()

            ' The Integer converts to Boolean, so any nonzero code counts as failure and 0 as
            ' success.
            If cod_erro Then
                msg_erro = objREP.RetornaMensagemErro(cod_erro)
            End If

            objREP.Desconectar()
        Else
            msg_erro = "Não foi possível conectar com o equipamento"
        End If

        If Not msg_erro = "" Then
            Mensagem(msg_erro, MsgBoxStyle.Critical)
        Else
            Mensagem("Empresa enviada com êxito", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub lnkFUNCIONARIOS_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFUNCIONARIOS.LinkClicked
        pnlPROGRESSO.Visible = True

        BloqueiaLinks(False)

        ProgressBar1.Style = ProgressBarStyle.Blocks

        ProgressBar1.Value = 0

        ' Cleared so the bar starts at 0 rather than at the previous run's numbers.
        passo = 0
        total = 0

        ' Stored in the field, not a local, so btnCANCELA_EXEC can see whether this send is still
        ' running.
        t = New System.Threading.Thread(AddressOf EnviaFuncionarios)

        t.Start()

        While t.IsAlive

            ' Maximum is refreshed on every pass because total is only known once the worker
            ' reports it through objREP_Progresso. Each is read once per pass, so Value, set only
            ' while passo <= total, never exceeds the Maximum just set (a ProgressBar rejects that).
            Dim total_lido As Integer = total, passo_lido As Integer = passo
            ProgressBar1.Maximum = total_lido

            If passo_lido <= total_lido Then
                ProgressBar1.Value = passo_lido
            End If

            System.Threading.Thread.Sleep(50)
            System.Windows.Forms.Application.DoEvents()

        End While

        ProgressBar1.Style = ProgressBarStyle.Marquee

        pnlPROGRESSO.Visible = False

        BloqueiaLinks(True)
    End Sub

    Private Sub EnviaFuncionarios()
        Dim msg_erro As String = ""

        If objREP.Conectar(dados_equip.IP) Then

            Dim cod_erro As Integer = objREP.EnviaFuncionarios()

            If cod_erro Then
                ' Naming UltimoFuncionarioEnviado shows the user which employee the batch stopped
                ' at.
                msg_erro = "Não foi possível enviar o funcionário: " & vbNewLine & objREP.UltimoFuncionarioEnviado & vbNewLine & vbNewLine & "Motivo: " & objREP.RetornaMensagemErro(cod_erro)
            End If

            objREP.Desconectar()
        Else
            msg_erro = "Não foi possível conectar com o equipamento"
        End If

        If msg_erro = "" Then
            Mensagem("Funcionários enviados com êxito", MsgBoxStyle.Information)
        Else
            Mensagem(msg_erro, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub btnCANCELA_EXEC(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        ' This only sets a flag on objREP, and the thread itself is not stopped here.
        If t.IsAlive Then
            objREP.Cancelar = True
        End If
    End Sub

    ''' <summary>
    ''' This only stores the numbers, and the polling loop draws them. For example, 40 and 10 leave
    ''' the bar at 10 of 40 on its next pass.
    ''' </summary>
    Private Sub objREP_Progresso(ByVal xTotal As Integer, ByVal xPasso As Integer)
        total = xTotal
        passo = xPasso

    End Sub

    Dim passo As Integer
    Dim total As Integer
    Dim t As System.Threading.Thread

    ''' <summary>
    ''' The worker sets this and lnkDATAHORA_LinkClicked reads it after the thread ends. Empty means
    ''' success.
    ''' </summary>
    Dim str_resposta As String

    Private Sub lnkDATAHORA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDATAHORA.LinkClicked
        BloqueiaLinks(False)

        ProgressBar1.Style = ProgressBarStyle.Marquee
        btnCANCEL.Visible = False

        pnlPROGRESSO.Visible = True

        Application.DoEvents()

        Dim t As New System.Threading.Thread(AddressOf EnviaDataHora)

        t.Start()

        While t.IsAlive

            System.Windows.Forms.Application.DoEvents()

            System.Threading.Thread.Sleep(50)


        End While

        ' This result is shown on the UI thread after the wait, unlike the other sends, which
        ' report from their worker.
        If Not str_resposta = "" Then
            Mensagem(str_resposta, MsgBoxStyle.Critical)
        Else
            Mensagem("Data e Hora enviados com êxito", MsgBoxStyle.Information)
        End If

        BloqueiaLinks(True)

        btnCANCEL.Visible = True

        pnlPROGRESSO.Visible = False
    End Sub

    Private Sub EnviaDataHora()
        ' Cleared first so a failure from an earlier run is not reported again.
        str_resposta = ""

        If objREP.Conectar(dados_equip.IP) Then
            If Not objREP.EnviaDataHora(Now) Then
                str_resposta = "Não foi possível enviar data e hora"
            End If

            objREP.Desconectar()
        Else
            str_resposta = "Não foi possível conectar com o equipamento"
        End If
    End Sub

    Private Sub frmENVIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FenriTra.modPRINCIPAL.CentralizaObjeto(pnlPROGRESSO, Me)
        ' Subscribing here, before any send, is what lets progress reach passo and total.
        AddHandler objREP.Progresso, AddressOf objREP_Progresso

        dados_equip = objREP.CarregaConfig()
    End Sub

    Private Sub BloqueiaLinks(ByVal V As Boolean)
        Me.lnkDATAHORA.Enabled = V
        Me.lnkEMPRESA.Enabled = V
        Me.lnkFUNCIONARIOS.Enabled = V
    End Sub

    Private Sub frmENVIO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The sends run on this thread with no progress panel. The links stay enabled, so
        ' FormClosing lets Me.Close proceed.
        If modPRINCIPAL.RodandoServico Then
            If modPRINCIPAL.AgendDataHora Then EnviaDataHora()
            If modPRINCIPAL.AgendLista Then EnviaFuncionarios()

            Me.Close()
        End If
    End Sub
End Class
