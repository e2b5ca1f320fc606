''' <summary>
''' Shows a list of rejected submissions in a four-column grid built at construction, and can save
''' that same list to a text file the user picks.
''' </summary>
Public Class frmREJEITADAS

    Private Sub btnFECHAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFECHAR.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only by AdicionarListaRejeitados; saving hands this same list reference to FileHelper.
    ''' </summary>
    Private _rejeitados As List(Of EnvioRejeitado)
    Private Sub btnSALVAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSALVAR.Click
        Dim Dialogo As New SaveFileDialog
        ' The timestamp uses hyphens instead of colons because colons are not allowed in Windows
        ' file names.
        Dialogo.FileName = String.Format("ListaRejeitados {0}.txt", Now.ToString("dd-MM-yy HH-mm-ss"))
        Dialogo.Filter = "Arquivos Texto (*.txt)|*.txt|Todos os arquivos (*.*)|*.*"
        If Dialogo.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The button is disabled and a wait cursor shown while saving, then both are restored.
            btnSALVAR.Enabled = False
            Cursor = Cursors.WaitCursor
            Dim _fileHelper As New FileHelper

            _fileHelper.SalvarFuncionariosRejeitados(Dialogo.FileName, _rejeitados)

            Cursor = Cursors.Default
            btnSALVAR.Enabled = True
        End If
        Dialogo.Dispose()
    End Sub

    Public Sub AdicionarListaRejeitados(ByVal rejeitados As List(Of EnvioRejeitado))
        _rejeitados = rejeitados
        rejeitados.ForEach(
            Sub(r)

                ' Values are given in the column order set by AjustarTela: identifier, name, PIS,
                ' reason.
                dgvGRADE.Rows.Add(r.Funcionario.NumeroIdentificador, _
                                   r.Funcionario.Nome, _
                                   r.Funcionario.Pis, _
                                   r.Motivo)

            End Sub)

    End Sub

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, because the grid must exist before columns can be added.
        AjustarTela()
    End Sub

    Private Sub AjustarTela()


        dgvGRADE.Columns.Add("n_identificador", "Nº Identificador")
        dgvGRADE.Columns.Add("nome", "Nome")
        dgvGRADE.Columns.Add("pis", "Pis")
        dgvGRADE.Columns.Add("motivo", "Motivo")

    End Sub
End Class
