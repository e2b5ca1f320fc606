''' <summary>
''' Situação da bobina (impressora) de cada relógio de equipsBobina, uma linha por relógio: a linha
''' "Impressora" do status do FenriTra, ou a mensagem de erro.
''' </summary>
Public Class frmBOBINA
    Inherits Form

    Private ReadOnly dgvBOBINA As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                         .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private WithEvents btnFECHAR As New Secullum.ControlsNet.secBOTAO With {.Text = "Fechar", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Cyvinix"
        ClientSize = New Size(480, 200)
        StartPosition = FormStartPosition.CenterScreen
        dgvBOBINA.Columns.Add("equipamento", "Equipamento")
        dgvBOBINA.Columns.Add("bobina", "Bobina")
        Controls.Add(dgvBOBINA)
        Controls.Add(btnFECHAR)
    End Sub

    Private Sub frmBOBINA_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        For Each codigo In equipsBobina
            ' The shared equipment code is set once per code in the list, before that code's
            ' FenriTra object is created and run. After the loop it keeps the last code.
            Global.FenriTra.modPRINCIPAL.CodigoEquipamento = codigo
            Dim relogio As New FenriTra.FenriTra
            Dim impressora As String = Nothing
            ' The handler takes Valor from the first status row whose Informação is "Impressora".
            ' It runs only if RecebeStatus is raised, so impressora stays Nothing when the event
            ' never comes.
            AddHandler relogio.RecebeStatus, Sub(dados) impressora = dados.Select("Informação = 'Impressora'")(0)("Valor")
            Dim resultado = relogio.ExecutarOperacao(FenriTra.TipoOperacao.RECEBER_STATUS_EQUIPAMENTO)
            ' A failed operation puts its error message in the Bobina column, and a successful one
            ' puts the printer text the handler captured. Either way, each code gets exactly one
            ' row.
            dgvBOBINA.Rows.Add(codigo, If(resultado.Erro, resultado.MensagemErro, impressora))
        Next
    End Sub

    Private Sub btnFECHAR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFECHAR.Click
        Close()
    End Sub
End Class
