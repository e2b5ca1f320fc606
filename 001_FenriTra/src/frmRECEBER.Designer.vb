<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRECEBER
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRECEBER))
        Me.lblSUBTITULO = New System.Windows.Forms.Label
        Me.lblEQUIPAMENTO = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlCOMUNICACAO = New Secullum.ControlsNet.secPANEL
        Me.lblSTATUS_COMUNICACAO = New System.Windows.Forms.Label
        Me.btnCANCELAR_COMUNICACAO = New Secullum.ControlsNet.secBOTAO
        Me.prbCOMUNICANDO = New System.Windows.Forms.ProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCOMUNICACAO.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSUBTITULO
        '
        Me.lblSUBTITULO.AutoSize = True
        Me.lblSUBTITULO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSUBTITULO.Location = New System.Drawing.Point(219, 31)
        Me.lblSUBTITULO.Name = "lblSUBTITULO"
        Me.lblSUBTITULO.Size = New System.Drawing.Size(92, 13)
        Me.lblSUBTITULO.TabIndex = 1
        Me.lblSUBTITULO.Text = "Receber dados"
        '
        'lblEQUIPAMENTO
        '
        Me.lblEQUIPAMENTO.AutoSize = True
        Me.lblEQUIPAMENTO.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEQUIPAMENTO.Location = New System.Drawing.Point(50, 26)
        Me.lblEQUIPAMENTO.Name = "lblEQUIPAMENTO"
        Me.lblEQUIPAMENTO.Size = New System.Drawing.Size(163, 18)
        Me.lblEQUIPAMENTO.TabIndex = 0
        Me.lblEQUIPAMENTO.Text = "Marque Ponto G3 |"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.FenriTra.My.Resources.Resources.iEQUIPS
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'pnlCOMUNICACAO
        '
        Me.pnlCOMUNICACAO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlCOMUNICACAO.BackColor = System.Drawing.Color.White
        Me.pnlCOMUNICACAO.Controls.Add(Me.lblSTATUS_COMUNICACAO)
        Me.pnlCOMUNICACAO.Controls.Add(Me.btnCANCELAR_COMUNICACAO)
        Me.pnlCOMUNICACAO.Controls.Add(Me.prbCOMUNICANDO)
        Me.pnlCOMUNICACAO.Location = New System.Drawing.Point(12, 60)
        Me.pnlCOMUNICACAO.Name = "pnlCOMUNICACAO"
        Me.pnlCOMUNICACAO.Size = New System.Drawing.Size(340, 118)
        Me.pnlCOMUNICACAO.TabIndex = 2
        '
        'lblSTATUS_COMUNICACAO
        '
        Me.lblSTATUS_COMUNICACAO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSTATUS_COMUNICACAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTATUS_COMUNICACAO.Location = New System.Drawing.Point(76, 24)
        Me.lblSTATUS_COMUNICACAO.Name = "lblSTATUS_COMUNICACAO"
        Me.lblSTATUS_COMUNICACAO.Size = New System.Drawing.Size(187, 13)
        Me.lblSTATUS_COMUNICACAO.TabIndex = 0
        Me.lblSTATUS_COMUNICACAO.Text = "Recebendo dados..."
        Me.lblSTATUS_COMUNICACAO.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCANCELAR_COMUNICACAO
        '
        Me.btnCANCELAR_COMUNICACAO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCANCELAR_COMUNICACAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCANCELAR_COMUNICACAO.Location = New System.Drawing.Point(128, 83)
        Me.btnCANCELAR_COMUNICACAO.Name = "btnCANCELAR_COMUNICACAO"
        Me.btnCANCELAR_COMUNICACAO.Size = New System.Drawing.Size(84, 20)
        Me.btnCANCELAR_COMUNICACAO.TabIndex = 2
        Me.btnCANCELAR_COMUNICACAO.TabStop = False
        Me.btnCANCELAR_COMUNICACAO.Text = "Cancelar"
        Me.btnCANCELAR_COMUNICACAO.UseVisualStyleBackColor = True
        '
        'prbCOMUNICANDO
        '
        Me.prbCOMUNICANDO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbCOMUNICANDO.Location = New System.Drawing.Point(14, 46)
        Me.prbCOMUNICANDO.MarqueeAnimationSpeed = 40
        Me.prbCOMUNICANDO.Name = "prbCOMUNICANDO"
        Me.prbCOMUNICANDO.Size = New System.Drawing.Size(312, 21)
        Me.prbCOMUNICANDO.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prbCOMUNICANDO.TabIndex = 1
        '
        'frmRECEBER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(364, 192)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCOMUNICACAO)
        Me.Controls.Add(Me.lblSUBTITULO)
        Me.Controls.Add(Me.lblEQUIPAMENTO)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRECEBER"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Cyvinix - Marque Ponto G3"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCOMUNICACAO.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSUBTITULO As System.Windows.Forms.Label
    Friend WithEvents lblEQUIPAMENTO As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCOMUNICACAO As Secullum.ControlsNet.secPANEL
    Friend WithEvents lblSTATUS_COMUNICACAO As System.Windows.Forms.Label
    Friend WithEvents btnCANCELAR_COMUNICACAO As Secullum.ControlsNet.secBOTAO
    Friend WithEvents prbCOMUNICANDO As System.Windows.Forms.ProgressBar
End Class
