Public Class frmRECEBER

    Dim _comunicacao As FenriTra

    Private Sub frmRECEBER_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim config = (New ConfiguracoesCyvinixInmetro).CarregarConfiguracoes(CaminhoAplicacao, CStr(CodigoEquipamento))

        If Not config.ValidarConfiguracao() Then
            Mensagem("Arquivo de configurações inválido.", MessageBoxIcon.Warning, MessageBoxButtons.OK)
            Me.Close()
            Return
        End If

    End Sub

    ''' <summary>
    ''' Fechar a tela encerra o laço de mensagens: no Mono, a tela fechada ainda no Load o deixaria rodando sem janela.
    ''' </summary>
    Private Sub frmRECEBER_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.ExitThread()
    End Sub

    Private Sub frmRECEBER_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ReceberMarcacoes()
    End Sub

    Private Sub btnCANCELAR_COMUNICACAO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCELAR_COMUNICACAO.Click
        ' Disabled so the cancel request is made only once.
        btnCANCELAR_COMUNICACAO.Enabled = False
        _comunicacao.Cancelar = True
    End Sub

    Public Sub ReceberMarcacoes()

        pnlCOMUNICACAO.Visible = True
        pnlCOMUNICACAO.BringToFront()

        '== Classe para tratar o resultado da operação
        Dim resultado As New ResultadoOperacao

        '== Criada antes da thread: um clique em Cancelar sempre a encontra
        _comunicacao = New FenriTra

        '== Iniciando thread para receber marcações
        Dim thrRECEBER As New System.Threading.Thread(Sub()
                                                          ' The worker replaces resultado, which is read only
                                                          ' after the loop below sees the thread finish.
                                                          resultado = _comunicacao.ExecutarOperacao(TipoOperacao.RECEBER_MARCACOES)
                                                      End Sub)
        thrRECEBER.Start()

        ' Pumps UI messages while the worker runs so the Cancel click gets handled; the 50 ms
        ' sleep keeps the loop from spinning.
        While thrRECEBER.IsAlive

            Application.DoEvents()
            System.Threading.Thread.Sleep(50)

        End While

        '== Exibe a mensagem de erro caso a comunicação falhar
        If resultado.Erro Then
            Mensagem(resultado.MensagemErro, MessageBoxIcon.Warning, MessageBoxButtons.OK)
        Else
            Mensagem(resultado.Conteudo, MessageBoxIcon.Information, MessageBoxButtons.OK)
        End If

        Me.Close()

    End Sub

End Class
