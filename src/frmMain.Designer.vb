<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.bwExtract = New System.ComponentModel.BackgroundWorker()
        Me.FenbezoForm1 = New FenbezoForm()
        Me.btnExtractFiles = New ascButton_Big()
        Me.btnBrowse = New ascButton_Big()
        Me.txtExtractFolder = New FenbezoTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPassword = New FenbezoTextBox()
        Me.progMain = New ascProgressBar()
        Me.btnWebsite = New ascButton_Big()
        Me.btnDonation = New ascButton_Big()
        Me.txtDeskripsi = New FenbezoTextBox()
        Me.FenbezoControlButton1 = New FenbezoControlButton()
        Me.btnYoutube = New ascButton_Big()
        Me.btnFacebook = New ascButton_Big()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FenbezoForm1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bwExtract
        '
        '
        'FenbezoForm1
        '
        Me.FenbezoForm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.FenbezoForm1.BorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.FenbezoForm1.Colors = New Bloom(-1) {}
        Me.FenbezoForm1.Controls.Add(Me.btnExtractFiles)
        Me.FenbezoForm1.Controls.Add(Me.btnBrowse)
        Me.FenbezoForm1.Controls.Add(Me.txtExtractFolder)
        Me.FenbezoForm1.Controls.Add(Me.Label2)
        Me.FenbezoForm1.Controls.Add(Me.txtPassword)
        Me.FenbezoForm1.Controls.Add(Me.progMain)
        Me.FenbezoForm1.Controls.Add(Me.btnWebsite)
        Me.FenbezoForm1.Controls.Add(Me.btnDonation)
        Me.FenbezoForm1.Controls.Add(Me.txtDeskripsi)
        Me.FenbezoForm1.Controls.Add(Me.FenbezoControlButton1)
        Me.FenbezoForm1.Controls.Add(Me.btnYoutube)
        Me.FenbezoForm1.Controls.Add(Me.btnFacebook)
        Me.FenbezoForm1.Controls.Add(Me.Label1)
        Me.FenbezoForm1.Customization = ""
        Me.FenbezoForm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FenbezoForm1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FenbezoForm1.Icon = Nothing
        Me.FenbezoForm1.Image = Nothing
        Me.FenbezoForm1.Location = New System.Drawing.Point(0, 0)
        Me.FenbezoForm1.Movable = True
        Me.FenbezoForm1.Name = "FenbezoForm1"
        Me.FenbezoForm1.NoRounding = False
        Me.FenbezoForm1.ShowIcon = True
        Me.FenbezoForm1.Sizable = True
        Me.FenbezoForm1.Size = New System.Drawing.Size(748, 447)
        Me.FenbezoForm1.SmartBounds = True
        Me.FenbezoForm1.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FenbezoForm1.TabIndex = 0
        Me.FenbezoForm1.Text = "SFX by Fenbezo-Net"
        Me.FenbezoForm1.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.FenbezoForm1.Transparent = False
        '
        'btnExtractFiles
        '
        Me.btnExtractFiles.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExtractFiles.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnExtractFiles.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnExtractFiles.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnExtractFiles.Image = Nothing
        Me.btnExtractFiles.Location = New System.Drawing.Point(576, 385)
        Me.btnExtractFiles.Name = "btnExtractFiles"
        Me.btnExtractFiles.Size = New System.Drawing.Size(153, 40)
        Me.btnExtractFiles.TabIndex = 8
        Me.btnExtractFiles.Text = "Extract"
        '
        'btnBrowse
        '
        Me.btnBrowse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowse.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnBrowse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBrowse.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnBrowse.Image = Nothing
        Me.btnBrowse.Location = New System.Drawing.Point(256, 401)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(41, 24)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "..."
        '
        'txtExtractFolder
        '
        Me.txtExtractFolder.Colors = New Bloom(-1) {}
        Me.txtExtractFolder.Customization = ""
        Me.txtExtractFolder.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtExtractFolder.Image = Nothing
        Me.txtExtractFolder.Location = New System.Drawing.Point(20, 401)
        Me.txtExtractFolder.MaxLength = 32767
        Me.txtExtractFolder.Multiline = False
        Me.txtExtractFolder.Name = "txtExtractFolder"
        Me.txtExtractFolder.NoRounding = False
        Me.txtExtractFolder.ReadOnly = True
        Me.txtExtractFolder.Size = New System.Drawing.Size(230, 24)
        Me.txtExtractFolder.TabIndex = 5
        Me.txtExtractFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtExtractFolder.Transparent = False
        Me.txtExtractFolder.UseSystemPasswordChar = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(326, 385)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Enter Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Colors = New Bloom(-1) {}
        Me.txtPassword.Customization = ""
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtPassword.Image = Nothing
        Me.txtPassword.Location = New System.Drawing.Point(329, 401)
        Me.txtPassword.MaxLength = 32767
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.NoRounding = False
        Me.txtPassword.ReadOnly = False
        Me.txtPassword.Size = New System.Drawing.Size(230, 24)
        Me.txtPassword.TabIndex = 7
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPassword.Transparent = False
        Me.txtPassword.UseSystemPasswordChar = False
        '
        'progMain
        '
        Me.progMain.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.progMain.Location = New System.Drawing.Point(20, 357)
        Me.progMain.Maximum = 100
        Me.progMain.Name = "progMain"
        Me.progMain.Size = New System.Drawing.Size(709, 25)
        Me.progMain.TabIndex = 24
        Me.progMain.Value = 0
        '
        'btnWebsite
        '
        Me.btnWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWebsite.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnWebsite.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnWebsite.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnWebsite.Image = CType(resources.GetObject("btnWebsite.Image"), System.Drawing.Image)
        Me.btnWebsite.Location = New System.Drawing.Point(20, 223)
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Size = New System.Drawing.Size(143, 60)
        Me.btnWebsite.TabIndex = 3
        Me.btnWebsite.Text = "Website"
        '
        'btnDonation
        '
        Me.btnDonation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDonation.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnDonation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDonation.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDonation.Image = CType(resources.GetObject("btnDonation.Image"), System.Drawing.Image)
        Me.btnDonation.Location = New System.Drawing.Point(20, 164)
        Me.btnDonation.Name = "btnDonation"
        Me.btnDonation.Size = New System.Drawing.Size(143, 60)
        Me.btnDonation.TabIndex = 2
        Me.btnDonation.Text = "Donation"
        '
        'txtDeskripsi
        '
        Me.txtDeskripsi.Colors = New Bloom(-1) {}
        Me.txtDeskripsi.Customization = ""
        Me.txtDeskripsi.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeskripsi.Image = Nothing
        Me.txtDeskripsi.Location = New System.Drawing.Point(169, 44)
        Me.txtDeskripsi.MaxLength = 32767
        Me.txtDeskripsi.Multiline = True
        Me.txtDeskripsi.Name = "txtDeskripsi"
        Me.txtDeskripsi.NoRounding = False
        Me.txtDeskripsi.ReadOnly = True
        Me.txtDeskripsi.Size = New System.Drawing.Size(560, 307)
        Me.txtDeskripsi.TabIndex = 4
        Me.txtDeskripsi.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDeskripsi.Transparent = False
        Me.txtDeskripsi.UseSystemPasswordChar = False
        '
        'FenbezoControlButton1
        '
        Me.FenbezoControlButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FenbezoControlButton1.Colors = New Bloom(-1) {}
        Me.FenbezoControlButton1.Customization = ""
        Me.FenbezoControlButton1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FenbezoControlButton1.Image = Nothing
        Me.FenbezoControlButton1.Location = New System.Drawing.Point(706, 7)
        Me.FenbezoControlButton1.Name = "FenbezoControlButton1"
        Me.FenbezoControlButton1.NoRounding = False
        Me.FenbezoControlButton1.Size = New System.Drawing.Size(26, 20)
        Me.FenbezoControlButton1.StateClose = True
        Me.FenbezoControlButton1.StateMaximize = False
        Me.FenbezoControlButton1.StateMinimize = False
        Me.FenbezoControlButton1.TabIndex = 20
        Me.FenbezoControlButton1.Text = "FenbezoControlButton1"
        Me.FenbezoControlButton1.Transparent = False
        '
        'btnYoutube
        '
        Me.btnYoutube.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnYoutube.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnYoutube.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnYoutube.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnYoutube.Image = CType(resources.GetObject("btnYoutube.Image"), System.Drawing.Image)
        Me.btnYoutube.Location = New System.Drawing.Point(20, 105)
        Me.btnYoutube.Name = "btnYoutube"
        Me.btnYoutube.Size = New System.Drawing.Size(143, 60)
        Me.btnYoutube.TabIndex = 1
        Me.btnYoutube.Text = "Youtube"
        '
        'btnFacebook
        '
        Me.btnFacebook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFacebook.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.btnFacebook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnFacebook.GlowColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnFacebook.Image = CType(resources.GetObject("btnFacebook.Image"), System.Drawing.Image)
        Me.btnFacebook.Location = New System.Drawing.Point(20, 44)
        Me.btnFacebook.Name = "btnFacebook"
        Me.btnFacebook.Size = New System.Drawing.Size(143, 62)
        Me.btnFacebook.TabIndex = 0
        Me.btnFacebook.Text = "Facebook"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 385)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Extract Folder:"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 447)
        Me.Controls.Add(Me.FenbezoForm1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SFX by Fenbezo-Net"
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        Me.FenbezoForm1.ResumeLayout(False)
        Me.FenbezoForm1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents bwExtract As System.ComponentModel.BackgroundWorker
    Friend WithEvents FenbezoForm1 As FenbezoForm
    Friend WithEvents FenbezoControlButton1 As FenbezoControlButton
    Friend WithEvents btnYoutube As ascButton_Big
    Friend WithEvents btnFacebook As ascButton_Big
    Friend WithEvents btnWebsite As ascButton_Big
    Friend WithEvents btnDonation As ascButton_Big
    Friend WithEvents txtDeskripsi As FenbezoTextBox
    Friend WithEvents txtPassword As FenbezoTextBox
    Friend WithEvents progMain As ascProgressBar
    Friend WithEvents btnExtractFiles As ascButton_Big
    Friend WithEvents btnBrowse As ascButton_Big
    Friend WithEvents txtExtractFolder As FenbezoTextBox
    Friend WithEvents Label2 As Label
End Class
