' A Windows Forms dialog that loads one device's connection settings (IP, NSR, password, CPF,
' master key) into text boxes, validates them and writes them back, and can query the device's
' status on a worker thread. Loading runs Load, then AjustarTela, then CarregarConfiguracoes, and
' clears the change flag afterwards. Any later edit sets the flag again, and closing while it is
' set offers to save. Every save passes through ConsistirDados first, so both Concluir and the
' status refresh stop on invalid input.
Imports System.Net

Public Class frmCONFIGURACOES

    ''' <summary>
    ''' Filling the text boxes raises TextChanged too, which is why AjustarTela resets this flag
    ''' after loading.
    ''' </summary>
    Dim _alterouTela As Boolean = False
    Dim _dataTableStatus As New DataTable
    Dim _configuracoes As ConfiguracoesCyvinixInmetro
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on AtualizaStatus binds to each new instance
    ''' assigned when the refresh link is clicked.
    ''' </summary>
    Private WithEvents _fenriTra As FenriTra


    ''' <summary>
    ''' The close is never cancelled, so if validation or writing fails after the user answers Yes,
    ''' the form still closes and the edits are lost.
    ''' </summary>
    Private Sub frmCONFIGURACOES_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _alterouTela Then
            If MessageBox.Show("As configurações do equipamento foram alteradas. Deseja salvar?", _
                               "Aviso", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                SalvarConfiguracoes()
            End If
        End If
    End Sub


    Private Sub frmCONFIGURACOES_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The returned object is kept, and AjustarTela reloads through that instance, so the field
        ' must be set here before AjustarTela runs.
        _configuracoes = New ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(CaminhoAplicacao, CodigoEquipamento)
        AjustarTela()

        CentralizaObjeto(pnlCOMUNICACAO, Me)
    End Sub


    Private Sub btnCANCELAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCELAR.Click
        Me.Close()
    End Sub

    Private Sub btnCONCLUIR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCONCLUIR.Click
        If SalvarConfiguracoes() Then
            Mensagem("Configurações salvas com êxito", _
                     MessageBoxIcon.Information, _
                     MessageBoxButtons.OK)
            Me.Close()
        End If
    End Sub

    Private Sub lnkATUALIZAR_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkATUALIZAR.LinkClicked
        ' The settings are saved before querying so the device is contacted with what is on
        ' screen. Invalid input aborts the whole refresh.
        If SalvarConfiguracoes() Then
            pnlCOMUNICACAO.Visible = True
            pnlCOMUNICACAO.BringToFront()
            lnkATUALIZAR.Enabled = False

            _fenriTra = New FenriTra
            _dataTableStatus.Rows.Clear()

            Dim result As New ResultadoOperacao

            ' The operation runs on a worker thread while the loop below pumps messages every 50
            ' ms. This keeps the form painting and lets the BeginInvoke calls from AtualizaStatus
            ' execute. The handler still returns only after the thread ends, so result is read
            ' after it has been assigned.
            Dim thrAtualiza As New Threading.Thread(Sub()
                                                        result = _fenriTra.ExecutarOperacao(TipoOperacao.RECEBER_STATUS_EQUIPAMENTO)
                                                    End Sub)

            thrAtualiza.Start()
            ' DoEvents lets other clicks run during the wait, which is why the link is disabled
            ' above.
            While (thrAtualiza.IsAlive)
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While

            If result.Erro Then
                Mensagem(result.MensagemErro, MessageBoxIcon.Exclamation, MessageBoxButtons.OK)
            Else
                Mensagem(result.Conteudo, MessageBoxIcon.Information, MessageBoxButtons.OK)
            End If

            lnkATUALIZAR.Enabled = True
            pnlCOMUNICACAO.Visible = False
        End If
    End Sub

    Private Sub CampoAlterado(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged, txtNSR.TextChanged, txtCPF.TextChanged, txtSENHA.TextChanged, txtMASTERKEY.TextChanged
        _alterouTela = True
    End Sub

    Private Sub AtualizaStatus(ByVal status As DataTable) Handles _fenriTra.RecebeStatus
        ' RecebeStatus can be raised from the worker thread, so the grid is updated on the UI
        ' thread through BeginInvoke.
        Me.BeginInvoke(Sub()
                           dgvLISTA.DataSource = status
                       End Sub)
    End Sub

#Region "Funções e Métodos"

    Private Sub AjustarTela()
        CarregarConfiguracoes()

        ' The columns are added once per form instance. Running AjustarTela again would add
        ' duplicate column names and throw.
        _dataTableStatus.Columns.Add("Informação", GetType(String))
        _dataTableStatus.Columns.Add("Valor", GetType(String))
        dgvLISTA.DataSource = _dataTableStatus
        dgvLISTA.Columns(0).Width = 150
        dgvLISTA.Columns(1).Width = 150
        _alterouTela = False
    End Sub

    Private Sub CarregarConfiguracoes()
        ' Throws if _configuracoes is Nothing, so this relies on Load having assigned it.
        _configuracoes = _configuracoes.CarregarConfiguracoes(CaminhoAplicacao, CodigoEquipamento)

        txtIP.Text = _configuracoes.IP
        txtNSR.Text = _configuracoes.NSR
        txtSENHA.Text = _configuracoes.Senha
        txtCPF.Text = _configuracoes.CPF
        txtMASTERKEY.Text = _configuracoes.MasterKey
    End Sub

    Private Function SalvarConfiguracoes() As Boolean
        If Not (ConsistirDados()) Then
            Return False
        End If

        ' Values are copied only after validation passes, so a rejected save leaves the object
        ' untouched.
        _configuracoes.IP = txtIP.Text
        _configuracoes.NSR = txtNSR.Text
        _configuracoes.CPF = txtCPF.Text
        _configuracoes.Senha = txtSENHA.Text
        _configuracoes.MasterKey = txtMASTERKEY.Text
        Try
            _configuracoes.SalvarConfiguracoes(CaminhoAplicacao, CodigoEquipamento)
        Catch ex As Exception
            Mensagem("Houve um erro ao gravar o arquivo. Consulte o log erros", MessageBoxIcon.Error, MessageBoxButtons.OK)
            Return False
        End Try
        ' The flag is cleared only after a successful write, so closing after a failed write
        ' prompts again.
        _alterouTela = False

        Return True
    End Function

    Private Function ConsistirDados() As Boolean
        If txtIP.Visible AndAlso txtIP.Text.Trim = "" Then
            Mensagem("Preencha o IP corretamente", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtIP.Focus()
            Return False
        End If

        Dim ipValido As IPAddress = Nothing
        If Not (IPAddress.TryParse(txtIP.Text, ipValido)) Then
            Mensagem("Preencha o IP corretamente", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtIP.Focus()
            Return False
        End If

        If txtCPF.Visible AndAlso txtCPF.Text.Trim = "" Then
            Mensagem("Preencha o CPF corretamente", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtCPF.Focus()
            Return False
        End If

        ' The CPF check runs whether or not the field is visible.
        If Not (modPRINCIPAL.ValidarCPF(txtCPF.Text)) Then
            Mensagem("CPF inválido", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtCPF.Focus()
            Return False
        End If

        If txtSENHA.Visible AndAlso txtSENHA.Text.Trim = "" Then
            Mensagem("Preencha a Senha corretamente", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtSENHA.Focus()
            Return False
        End If

        If txtMASTERKEY.Visible AndAlso txtMASTERKEY.Text.Trim = "" Then
            Mensagem("Preencha a Masterkey corretamente", _
                     MessageBoxIcon.Exclamation, _
                     MessageBoxButtons.OK)
            txtMASTERKEY.Focus()
            Return False
        End If

        Dim nsrValido As Integer = 0
        ' Because of OrElse, Integer.Parse runs only after TryParse succeeded, so it cannot throw.
        ' An NSR of "x" or "0" is silently replaced with "1" instead of being rejected, and that
        ' change sets the change flag.
        If Not Integer.TryParse(txtNSR.Text, nsrValido) OrElse Integer.Parse(txtNSR.Text) < 1 Then
            txtNSR.Text = 1
        End If

        Return True
    End Function
#End Region

End Class
