<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmENVIO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmENVIO))
        Me.btnFECHAR = New Secullum.ControlsNet.secBOTAO()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkEMPRESA = New System.Windows.Forms.LinkLabel()
        Me.lnkDATAHORA = New System.Windows.Forms.LinkLabel()
        Me.lnkFUNCIONARIOS = New System.Windows.Forms.LinkLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlPROGRESSO = New Secullum.ControlsNet.secPANEL()
        Me.btnCANCEL = New Secullum.ControlsNet.secBOTAO()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPROGRESSO.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFECHAR
        '
        Me.btnFECHAR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFECHAR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFECHAR.Location = New System.Drawing.Point(190, 157)
        Me.btnFECHAR.Name = "btnFECHAR"
        Me.btnFECHAR.Size = New System.Drawing.Size(84, 20)
        Me.btnFECHAR.TabIndex = 76
        Me.btnFECHAR.Text = "Fechar"
        Me.btnFECHAR.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.iEQUIPS_G
        Me.PictureBox1.Location = New System.Drawing.Point(10, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 77
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 18)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Enviar Dados"
        '
        'lnkEMPRESA
        '
        Me.lnkEMPRESA.AutoSize = True
        Me.lnkEMPRESA.Location = New System.Drawing.Point(30, 99)
        Me.lnkEMPRESA.Name = "lnkEMPRESA"
        Me.lnkEMPRESA.Size = New System.Drawing.Size(97, 13)
        Me.lnkEMPRESA.TabIndex = 79
        Me.lnkEMPRESA.TabStop = True
        Me.lnkEMPRESA.Text = "Enviar Empresa"
        '
        'lnkDATAHORA
        '
        Me.lnkDATAHORA.AutoSize = True
        Me.lnkDATAHORA.Location = New System.Drawing.Point(30, 65)
        Me.lnkDATAHORA.Name = "lnkDATAHORA"
        Me.lnkDATAHORA.Size = New System.Drawing.Size(116, 13)
        Me.lnkDATAHORA.TabIndex = 80
        Me.lnkDATAHORA.TabStop = True
        Me.lnkDATAHORA.Text = "Enviar Data e Hora"
        '
        'lnkFUNCIONARIOS
        '
        Me.lnkFUNCIONARIOS.AutoSize = True
        Me.lnkFUNCIONARIOS.Location = New System.Drawing.Point(30, 134)
        Me.lnkFUNCIONARIOS.Name = "lnkFUNCIONARIOS"
        Me.lnkFUNCIONARIOS.Size = New System.Drawing.Size(118, 13)
        Me.lnkFUNCIONARIOS.TabIndex = 81
        Me.lnkFUNCIONARIOS.TabStop = True
        Me.lnkFUNCIONARIOS.Text = "Enviar Funcionários"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 36)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(214, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(65, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Processando..."
        '
        'pnlPROGRESSO
        '
        Me.pnlPROGRESSO.Controls.Add(Me.btnCANCEL)
        Me.pnlPROGRESSO.Controls.Add(Me.Label2)
        Me.pnlPROGRESSO.Controls.Add(Me.ProgressBar1)
        Me.pnlPROGRESSO.Location = New System.Drawing.Point(225, 39)
        Me.pnlPROGRESSO.Name = "pnlPROGRESSO"
        Me.pnlPROGRESSO.Size = New System.Drawing.Size(237, 88)
        Me.pnlPROGRESSO.TabIndex = 2
        Me.pnlPROGRESSO.Visible = False
        '
        'btnCANCEL
        '
        Me.btnCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCANCEL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCANCEL.Location = New System.Drawing.Point(68, 55)
        Me.btnCANCEL.Name = "btnCANCEL"
        Me.btnCANCEL.Size = New System.Drawing.Size(84, 20)
        Me.btnCANCEL.TabIndex = 77
        Me.btnCANCEL.Text = "Cancelar"
        Me.btnCANCEL.UseVisualStyleBackColor = True
        '
        'frmENVIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(286, 189)
        Me.Controls.Add(Me.pnlPROGRESSO)
        Me.Controls.Add(Me.lnkFUNCIONARIOS)
        Me.Controls.Add(Me.lnkDATAHORA)
        Me.Controls.Add(Me.lnkEMPRESA)
        Me.Controls.Add(Me.btnFECHAR)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmENVIO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cyvinix"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPROGRESSO.ResumeLayout(False)
        Me.pnlPROGRESSO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFECHAR As Secullum.ControlsNet.secBOTAO
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkEMPRESA As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDATAHORA As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFUNCIONARIOS As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlPROGRESSO As Secullum.ControlsNet.secPANEL
    Friend WithEvents btnCANCEL As Secullum.ControlsNet.secBOTAO

End Class
