<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmENVIAR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmENVIAR))
        Me.lblEQUIPAMENTO = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SecPANEL1 = New Secullum.ControlsNet.secPANEL()
        Me.lnkENVIAR_EMPRESA = New System.Windows.Forms.LinkLabel()
        Me.lnkENVIAR_FUNCIONARIOS = New System.Windows.Forms.LinkLabel()
        Me.lnkENVIAR_DATA_HORA = New System.Windows.Forms.LinkLabel()
        Me.btnFECHAR = New Secullum.ControlsNet.secBOTAO()
        Me.pnlCOMUNICACAO = New Secullum.ControlsNet.secPANEL()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btnCANCELAR_COMUNICACAO = New Secullum.ControlsNet.secBOTAO()
        Me.prbPROC = New System.Windows.Forms.ProgressBar()
        Me.lblSTATUS_COMUNICACAO = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecPANEL1.SuspendLayout()
        Me.pnlCOMUNICACAO.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEQUIPAMENTO
        '
        Me.lblEQUIPAMENTO.AutoSize = True
        Me.lblEQUIPAMENTO.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEQUIPAMENTO.Location = New System.Drawing.Point(50, 26)
        Me.lblEQUIPAMENTO.Name = "lblEQUIPAMENTO"
        Me.lblEQUIPAMENTO.Size = New System.Drawing.Size(113, 18)
        Me.lblEQUIPAMENTO.TabIndex = 0
        Me.lblEQUIPAMENTO.Text = "Enviar dados"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.iEQUIPS
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 38
        Me.PictureBox1.TabStop = False
        '
        'SecPANEL1
        '
        Me.SecPANEL1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecPANEL1.BackColor = System.Drawing.Color.White
        Me.SecPANEL1.Controls.Add(Me.lnkENVIAR_EMPRESA)
        Me.SecPANEL1.Controls.Add(Me.lnkENVIAR_FUNCIONARIOS)
        Me.SecPANEL1.Controls.Add(Me.lnkENVIAR_DATA_HORA)
        Me.SecPANEL1.Location = New System.Drawing.Point(12, 55)
        Me.SecPANEL1.Name = "SecPANEL1"
        Me.SecPANEL1.Size = New System.Drawing.Size(355, 135)
        Me.SecPANEL1.TabIndex = 0
        '
        'lnkENVIAR_EMPRESA
        '
        Me.lnkENVIAR_EMPRESA.AutoSize = True
        Me.lnkENVIAR_EMPRESA.Location = New System.Drawing.Point(19, 95)
        Me.lnkENVIAR_EMPRESA.Name = "lnkENVIAR_EMPRESA"
        Me.lnkENVIAR_EMPRESA.Size = New System.Drawing.Size(97, 13)
        Me.lnkENVIAR_EMPRESA.TabIndex = 3
        Me.lnkENVIAR_EMPRESA.TabStop = True
        Me.lnkENVIAR_EMPRESA.Text = "Enviar Empresa"
        '
        'lnkENVIAR_FUNCIONARIOS
        '
        Me.lnkENVIAR_FUNCIONARIOS.AutoSize = True
        Me.lnkENVIAR_FUNCIONARIOS.Location = New System.Drawing.Point(19, 59)
        Me.lnkENVIAR_FUNCIONARIOS.Name = "lnkENVIAR_FUNCIONARIOS"
        Me.lnkENVIAR_FUNCIONARIOS.Size = New System.Drawing.Size(118, 13)
        Me.lnkENVIAR_FUNCIONARIOS.TabIndex = 2
        Me.lnkENVIAR_FUNCIONARIOS.TabStop = True
        Me.lnkENVIAR_FUNCIONARIOS.Text = "Enviar Funcionários"
        '
        'lnkENVIAR_DATA_HORA
        '
        Me.lnkENVIAR_DATA_HORA.AutoSize = True
        Me.lnkENVIAR_DATA_HORA.Location = New System.Drawing.Point(19, 24)
        Me.lnkENVIAR_DATA_HORA.Name = "lnkENVIAR_DATA_HORA"
        Me.lnkENVIAR_DATA_HORA.Size = New System.Drawing.Size(116, 13)
        Me.lnkENVIAR_DATA_HORA.TabIndex = 1
        Me.lnkENVIAR_DATA_HORA.TabStop = True
        Me.lnkENVIAR_DATA_HORA.Text = "Enviar Data e Hora"
        '
        'btnFECHAR
        '
        Me.btnFECHAR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFECHAR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFECHAR.Location = New System.Drawing.Point(292, 196)
        Me.btnFECHAR.Name = "btnFECHAR"
        Me.btnFECHAR.Size = New System.Drawing.Size(75, 20)
        Me.btnFECHAR.TabIndex = 4
        Me.btnFECHAR.Text = "Fechar"
        Me.btnFECHAR.UseVisualStyleBackColor = True
        '
        'pnlCOMUNICACAO
        '
        Me.pnlCOMUNICACAO.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pnlCOMUNICACAO.Controls.Add(Me.Label37)
        Me.pnlCOMUNICACAO.Controls.Add(Me.btnCANCELAR_COMUNICACAO)
        Me.pnlCOMUNICACAO.Controls.Add(Me.prbPROC)
        Me.pnlCOMUNICACAO.Controls.Add(Me.lblSTATUS_COMUNICACAO)
        Me.pnlCOMUNICACAO.Location = New System.Drawing.Point(215, 12)
        Me.pnlCOMUNICACAO.Name = "pnlCOMUNICACAO"
        Me.pnlCOMUNICACAO.Size = New System.Drawing.Size(305, 123)
        Me.pnlCOMUNICACAO.TabIndex = 39
        Me.pnlCOMUNICACAO.Visible = False
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(3, 3)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(284, 48)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Comunicando"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCANCELAR_COMUNICACAO
        '
        Me.btnCANCELAR_COMUNICACAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCANCELAR_COMUNICACAO.Location = New System.Drawing.Point(109, 85)
        Me.btnCANCELAR_COMUNICACAO.Name = "btnCANCELAR_COMUNICACAO"
        Me.btnCANCELAR_COMUNICACAO.Size = New System.Drawing.Size(84, 20)
        Me.btnCANCELAR_COMUNICACAO.TabIndex = 2
        Me.btnCANCELAR_COMUNICACAO.Text = "Cancelar"
        Me.btnCANCELAR_COMUNICACAO.UseVisualStyleBackColor = True
        '
        'prbPROC
        '
        Me.prbPROC.Location = New System.Drawing.Point(31, 54)
        Me.prbPROC.MarqueeAnimationSpeed = 50
        Me.prbPROC.Name = "prbPROC"
        Me.prbPROC.Size = New System.Drawing.Size(245, 16)
        Me.prbPROC.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prbPROC.TabIndex = 1
        '
        'lblSTATUS_COMUNICACAO
        '
        Me.lblSTATUS_COMUNICACAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTATUS_COMUNICACAO.Location = New System.Drawing.Point(3, 10)
        Me.lblSTATUS_COMUNICACAO.Name = "lblSTATUS_COMUNICACAO"
        Me.lblSTATUS_COMUNICACAO.Size = New System.Drawing.Size(299, 22)
        Me.lblSTATUS_COMUNICACAO.TabIndex = 0
        Me.lblSTATUS_COMUNICACAO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmENVIAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(379, 228)
        Me.Controls.Add(Me.pnlCOMUNICACAO)
        Me.Controls.Add(Me.btnFECHAR)
        Me.Controls.Add(Me.SecPANEL1)
        Me.Controls.Add(Me.lblEQUIPAMENTO)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmENVIAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviar dados"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecPANEL1.ResumeLayout(False)
        Me.SecPANEL1.PerformLayout()
        Me.pnlCOMUNICACAO.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEQUIPAMENTO As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SecPANEL1 As Secullum.ControlsNet.secPANEL
    Friend WithEvents btnFECHAR As Secullum.ControlsNet.secBOTAO
    Friend WithEvents lnkENVIAR_DATA_HORA As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkENVIAR_FUNCIONARIOS As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlCOMUNICACAO As Secullum.ControlsNet.secPANEL
    Friend WithEvents btnCANCELAR_COMUNICACAO As Secullum.ControlsNet.secBOTAO
    Friend WithEvents prbPROC As System.Windows.Forms.ProgressBar
    Friend WithEvents lblSTATUS_COMUNICACAO As System.Windows.Forms.Label
    Friend WithEvents lnkENVIAR_EMPRESA As System.Windows.Forms.LinkLabel
    Friend WithEvents Label37 As System.Windows.Forms.Label
End Class
