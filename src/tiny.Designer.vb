<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tiny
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(tiny))
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.lblLoading = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lnkPromo = New System.Windows.Forms.LinkLabel
        Me.pnlShare = New System.Windows.Forms.Panel
        Me.pctMySpace = New System.Windows.Forms.PictureBox
        Me.lnkMyspace = New System.Windows.Forms.LinkLabel
        Me.pctEmailIco = New System.Windows.Forms.PictureBox
        Me.lnkEmail = New System.Windows.Forms.LinkLabel
        Me.pctTwitter = New System.Windows.Forms.PictureBox
        Me.lnkTwitter = New System.Windows.Forms.LinkLabel
        Me.lblShare = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkFacebook = New System.Windows.Forms.LinkLabel
        Me.btnExecute = New System.Windows.Forms.Button
        Me.btnMinimize = New System.Windows.Forms.PictureBox
        Me.btnX = New System.Windows.Forms.PictureBox
        Me.pnlShare.SuspendLayout()
        CType(Me.pctMySpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctEmailIco, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctTwitter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(12, 35)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(400, 20)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Tag = "Input the youtube video URL"
        Me.txtURL.Text = "http://www.youtube.com/watch?v=YcWKwZPhWAQ&feature=related"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "MP3 Audio File (*.mp3)|*.mp3"
        '
        'ProgBar
        '
        Me.ProgBar.Location = New System.Drawing.Point(12, 56)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(400, 10)
        Me.ProgBar.TabIndex = 2
        Me.ProgBar.Visible = False
        '
        'lblLoading
        '
        Me.lblLoading.BackColor = System.Drawing.Color.Transparent
        Me.lblLoading.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoading.Location = New System.Drawing.Point(12, 74)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(137, 19)
        Me.lblLoading.TabIndex = 3
        Me.lblLoading.Text = "Loading..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLoading.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(9, 5)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(365, 14)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Tiny Youtube Converter"
        '
        'lnkPromo
        '
        Me.lnkPromo.BackColor = System.Drawing.Color.Transparent
        Me.lnkPromo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lnkPromo.Location = New System.Drawing.Point(282, 74)
        Me.lnkPromo.Name = "lnkPromo"
        Me.lnkPromo.Size = New System.Drawing.Size(130, 29)
        Me.lnkPromo.TabIndex = 8
        Me.lnkPromo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlShare
        '
        Me.pnlShare.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.pnlShare.BackgroundImage = My.Resources.Resources.share
        Me.pnlShare.Controls.Add(Me.pctMySpace)
        Me.pnlShare.Controls.Add(Me.lnkMyspace)
        Me.pnlShare.Controls.Add(Me.pctEmailIco)
        Me.pnlShare.Controls.Add(Me.lnkEmail)
        Me.pnlShare.Controls.Add(Me.pctTwitter)
        Me.pnlShare.Controls.Add(Me.lnkTwitter)
        Me.pnlShare.Controls.Add(Me.lblShare)
        Me.pnlShare.Controls.Add(Me.PictureBox1)
        Me.pnlShare.Controls.Add(Me.lnkFacebook)
        Me.pnlShare.Location = New System.Drawing.Point(12, 108)
        Me.pnlShare.Name = "pnlShare"
        Me.pnlShare.Size = New System.Drawing.Size(400, 25)
        Me.pnlShare.TabIndex = 14
        '
        'pctMySpace
        '
        Me.pctMySpace.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pctMySpace.Image = My.Resources.Resources.myspaceicon
        Me.pctMySpace.Location = New System.Drawing.Point(322, 3)
        Me.pctMySpace.Name = "pctMySpace"
        Me.pctMySpace.Size = New System.Drawing.Size(18, 18)
        Me.pctMySpace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctMySpace.TabIndex = 18
        Me.pctMySpace.TabStop = False
        '
        'lnkMyspace
        '
        Me.lnkMyspace.AutoSize = True
        Me.lnkMyspace.BackColor = System.Drawing.Color.Transparent
        Me.lnkMyspace.LinkColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lnkMyspace.Location = New System.Drawing.Point(340, 6)
        Me.lnkMyspace.Name = "lnkMyspace"
        Me.lnkMyspace.Size = New System.Drawing.Size(52, 13)
        Me.lnkMyspace.TabIndex = 19
        Me.lnkMyspace.TabStop = True
        Me.lnkMyspace.Text = "MySpace"
        '
        'pctEmailIco
        '
        Me.pctEmailIco.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pctEmailIco.Image = My.Resources.Resources.emailicon
        Me.pctEmailIco.Location = New System.Drawing.Point(125, 3)
        Me.pctEmailIco.Name = "pctEmailIco"
        Me.pctEmailIco.Size = New System.Drawing.Size(18, 18)
        Me.pctEmailIco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctEmailIco.TabIndex = 16
        Me.pctEmailIco.TabStop = False
        '
        'lnkEmail
        '
        Me.lnkEmail.AutoSize = True
        Me.lnkEmail.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmail.LinkColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lnkEmail.Location = New System.Drawing.Point(145, 6)
        Me.lnkEmail.Name = "lnkEmail"
        Me.lnkEmail.Size = New System.Drawing.Size(32, 13)
        Me.lnkEmail.TabIndex = 17
        Me.lnkEmail.TabStop = True
        Me.lnkEmail.Text = "Email"
        '
        'pctTwitter
        '
        Me.pctTwitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pctTwitter.Image = My.Resources.Resources.twittericon
        Me.pctTwitter.Location = New System.Drawing.Point(259, 3)
        Me.pctTwitter.Name = "pctTwitter"
        Me.pctTwitter.Size = New System.Drawing.Size(18, 18)
        Me.pctTwitter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctTwitter.TabIndex = 14
        Me.pctTwitter.TabStop = False
        '
        'lnkTwitter
        '
        Me.lnkTwitter.AutoSize = True
        Me.lnkTwitter.BackColor = System.Drawing.Color.Transparent
        Me.lnkTwitter.LinkColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lnkTwitter.Location = New System.Drawing.Point(278, 6)
        Me.lnkTwitter.Name = "lnkTwitter"
        Me.lnkTwitter.Size = New System.Drawing.Size(39, 13)
        Me.lnkTwitter.TabIndex = 15
        Me.lnkTwitter.TabStop = True
        Me.lnkTwitter.Text = "Twitter"
        '
        'lblShare
        '
        Me.lblShare.AutoSize = True
        Me.lblShare.BackColor = System.Drawing.Color.Transparent
        Me.lblShare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShare.ForeColor = System.Drawing.Color.Silver
        Me.lblShare.Location = New System.Drawing.Point(11, 6)
        Me.lblShare.Name = "lblShare"
        Me.lblShare.Size = New System.Drawing.Size(113, 13)
        Me.lblShare.TabIndex = 13
        Me.lblShare.Text = "Share this song on"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = My.Resources.Resources.facebook
        Me.PictureBox1.Location = New System.Drawing.Point(182, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lnkFacebook
        '
        Me.lnkFacebook.AutoSize = True
        Me.lnkFacebook.BackColor = System.Drawing.Color.Transparent
        Me.lnkFacebook.LinkColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lnkFacebook.Location = New System.Drawing.Point(201, 6)
        Me.lnkFacebook.Name = "lnkFacebook"
        Me.lnkFacebook.Size = New System.Drawing.Size(55, 13)
        Me.lnkFacebook.TabIndex = 12
        Me.lnkFacebook.TabStop = True
        Me.lnkFacebook.Text = "Facebook"
        '
        'btnExecute
        '
        Me.btnExecute.BackColor = System.Drawing.Color.Transparent
        Me.btnExecute.BackgroundImage = My.Resources.Resources.btn_normal
        Me.btnExecute.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExecute.FlatAppearance.BorderSize = 0
        Me.btnExecute.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnExecute.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExecute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExecute.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnExecute.Location = New System.Drawing.Point(155, 67)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(108, 32)
        Me.btnExecute.TabIndex = 10
        Me.btnExecute.Text = "Save As MP3"
        Me.btnExecute.UseVisualStyleBackColor = False
        '
        'btnMinimize
        '
        Me.btnMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinimize.BackColor = System.Drawing.Color.Transparent
        Me.btnMinimize.Image = My.Resources.Resources._1
        Me.btnMinimize.Location = New System.Drawing.Point(384, 5)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(14, 14)
        Me.btnMinimize.TabIndex = 5
        Me.btnMinimize.TabStop = False
        '
        'btnX
        '
        Me.btnX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnX.BackColor = System.Drawing.Color.Transparent
        Me.btnX.Image = My.Resources.Resources.x1
        Me.btnX.Location = New System.Drawing.Point(402, 5)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(14, 14)
        Me.btnX.TabIndex = 4
        Me.btnX.TabStop = False
        '
        'tiny
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(423, 140)
        Me.Controls.Add(Me.pnlShare)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.lnkPromo)
        Me.Controls.Add(Me.lblLoading)
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.btnX)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.lblTitle)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "tiny"
        Me.Text = "Tiny Youtube Converter"
        Me.TransparencyKey = System.Drawing.Color.Lime
        Me.pnlShare.ResumeLayout(False)
        Me.pnlShare.PerformLayout()
        CType(Me.pctMySpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctEmailIco, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctTwitter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents btnMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents btnX As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lnkPromo As System.Windows.Forms.LinkLabel
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkFacebook As System.Windows.Forms.LinkLabel
    Friend WithEvents lblShare As System.Windows.Forms.Label
    Friend WithEvents pnlShare As System.Windows.Forms.Panel
    Friend WithEvents pctTwitter As System.Windows.Forms.PictureBox
    Friend WithEvents lnkTwitter As System.Windows.Forms.LinkLabel
    Friend WithEvents pctEmailIco As System.Windows.Forms.PictureBox
    Friend WithEvents lnkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents pctMySpace As System.Windows.Forms.PictureBox
    Friend WithEvents lnkMyspace As System.Windows.Forms.LinkLabel

End Class
