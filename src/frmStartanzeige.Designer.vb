<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmStartanzeige
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartanzeige))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grp_Lizenzinformationen = New System.Windows.Forms.GroupBox()
        Me.lbl_LizenzUmfang = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Lbl_Lizenzversion = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lbl_Auftragsnummer = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Lbl_DongleID = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lbl_Datum = New System.Windows.Forms.Label()
        Me.Lbl_art = New System.Windows.Forms.Label()
        Me.Lbl_Werk = New System.Windows.Forms.Label()
        Me.lbl_Kunde = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grp_Allgemein = New System.Windows.Forms.GroupBox()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.lbl_InfosUeber = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grp_Lizenzinformationen.SuspendLayout()
        Me.grp_Allgemein.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'grp_Lizenzinformationen
        '
        Me.grp_Lizenzinformationen.Controls.Add(Me.lbl_LizenzUmfang)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label10)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_Lizenzversion)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label8)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_Auftragsnummer)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label7)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_DongleID)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label4)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_Datum)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_art)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Lbl_Werk)
        Me.grp_Lizenzinformationen.Controls.Add(Me.lbl_Kunde)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label3)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label2)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label5)
        Me.grp_Lizenzinformationen.Controls.Add(Me.Label1)
        Me.grp_Lizenzinformationen.ForeColor = System.Drawing.Color.White
        Me.grp_Lizenzinformationen.Location = New System.Drawing.Point(237, 306)
        Me.grp_Lizenzinformationen.Name = "grp_Lizenzinformationen"
        Me.grp_Lizenzinformationen.Size = New System.Drawing.Size(428, 152)
        Me.grp_Lizenzinformationen.TabIndex = 3
        Me.grp_Lizenzinformationen.TabStop = False
        Me.grp_Lizenzinformationen.Text = "Lizenzinformationen"
        '
        'lbl_LizenzUmfang
        '
        Me.lbl_LizenzUmfang.AutoSize = True
        Me.lbl_LizenzUmfang.Location = New System.Drawing.Point(176, 122)
        Me.lbl_LizenzUmfang.Name = "lbl_LizenzUmfang"
        Me.lbl_LizenzUmfang.Size = New System.Drawing.Size(75, 15)
        Me.lbl_LizenzUmfang.TabIndex = 15
        Me.lbl_LizenzUmfang.Text = "Ablaufdatum"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 15)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Lizenzumfang"
        '
        'Lbl_Lizenzversion
        '
        Me.Lbl_Lizenzversion.AutoSize = True
        Me.Lbl_Lizenzversion.Location = New System.Drawing.Point(176, 107)
        Me.Lbl_Lizenzversion.Name = "Lbl_Lizenzversion"
        Me.Lbl_Lizenzversion.Size = New System.Drawing.Size(75, 15)
        Me.Lbl_Lizenzversion.TabIndex = 13
        Me.Lbl_Lizenzversion.Text = "Ablaufdatum"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 15)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Lizenzversion"
        '
        'Lbl_Auftragsnummer
        '
        Me.Lbl_Auftragsnummer.AutoSize = True
        Me.Lbl_Auftragsnummer.Location = New System.Drawing.Point(176, 92)
        Me.Lbl_Auftragsnummer.Name = "Lbl_Auftragsnummer"
        Me.Lbl_Auftragsnummer.Size = New System.Drawing.Size(75, 15)
        Me.Lbl_Auftragsnummer.TabIndex = 11
        Me.Lbl_Auftragsnummer.Text = "Ablaufdatum"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Auftragsnummer"
        '
        'Lbl_DongleID
        '
        Me.Lbl_DongleID.AutoSize = True
        Me.Lbl_DongleID.Location = New System.Drawing.Point(176, 77)
        Me.Lbl_DongleID.Name = "Lbl_DongleID"
        Me.Lbl_DongleID.Size = New System.Drawing.Size(75, 15)
        Me.Lbl_DongleID.TabIndex = 9
        Me.Lbl_DongleID.Text = "Ablaufdatum"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Dongle ID"
        '
        'Lbl_Datum
        '
        Me.Lbl_Datum.AutoSize = True
        Me.Lbl_Datum.Location = New System.Drawing.Point(176, 62)
        Me.Lbl_Datum.Name = "Lbl_Datum"
        Me.Lbl_Datum.Size = New System.Drawing.Size(75, 15)
        Me.Lbl_Datum.TabIndex = 7
        Me.Lbl_Datum.Text = "Ablaufdatum"
        '
        'Lbl_art
        '
        Me.Lbl_art.AutoSize = True
        Me.Lbl_art.Location = New System.Drawing.Point(176, 47)
        Me.Lbl_art.Name = "Lbl_art"
        Me.Lbl_art.Size = New System.Drawing.Size(53, 15)
        Me.Lbl_art.TabIndex = 6
        Me.Lbl_art.Text = "Lizenzart"
        '
        'Lbl_Werk
        '
        Me.Lbl_Werk.AutoSize = True
        Me.Lbl_Werk.Location = New System.Drawing.Point(176, 32)
        Me.Lbl_Werk.Name = "Lbl_Werk"
        Me.Lbl_Werk.Size = New System.Drawing.Size(62, 15)
        Me.Lbl_Werk.TabIndex = 5
        Me.Lbl_Werk.Text = "Werkname"
        '
        'lbl_Kunde
        '
        Me.lbl_Kunde.AutoSize = True
        Me.lbl_Kunde.Location = New System.Drawing.Point(176, 17)
        Me.lbl_Kunde.Name = "lbl_Kunde"
        Me.lbl_Kunde.Size = New System.Drawing.Size(57, 15)
        Me.lbl_Kunde.TabIndex = 4
        Me.lbl_Kunde.Text = "Lizenz für"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Ablaufdatum"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Lizenzart"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Werk"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lizenz für"
        '
        'grp_Allgemein
        '
        Me.grp_Allgemein.Controls.Add(Me.LabelCompanyName)
        Me.grp_Allgemein.Controls.Add(Me.LabelCopyright)
        Me.grp_Allgemein.Controls.Add(Me.LabelVersion)
        Me.grp_Allgemein.Controls.Add(Me.LabelProductName)
        Me.grp_Allgemein.Controls.Add(Me.lbl_InfosUeber)
        Me.grp_Allgemein.ForeColor = System.Drawing.Color.White
        Me.grp_Allgemein.Location = New System.Drawing.Point(237, 12)
        Me.grp_Allgemein.Margin = New System.Windows.Forms.Padding(12, 3, 3, 3)
        Me.grp_Allgemein.Name = "grp_Allgemein"
        Me.grp_Allgemein.Size = New System.Drawing.Size(428, 288)
        Me.grp_Allgemein.TabIndex = 9
        Me.grp_Allgemein.TabStop = False
        Me.grp_Allgemein.Text = "Allgemeineine Informationen"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.AutoSize = True
        Me.LabelCompanyName.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCompanyName.Location = New System.Drawing.Point(6, 105)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(93, 18)
        Me.LabelCompanyName.TabIndex = 4
        Me.LabelCompanyName.Text = "Firmenname"
        '
        'LabelCopyright
        '
        Me.LabelCopyright.AutoSize = True
        Me.LabelCopyright.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.Location = New System.Drawing.Point(6, 81)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(57, 18)
        Me.LabelCopyright.TabIndex = 3
        Me.LabelCopyright.Text = "Copyr..."
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(6, 57)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(57, 18)
        Me.LabelVersion.TabIndex = 2
        Me.LabelVersion.Text = "Version"
        '
        'LabelProductName
        '
        Me.LabelProductName.AutoSize = True
        Me.LabelProductName.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.Location = New System.Drawing.Point(6, 33)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(22, 18)
        Me.LabelProductName.TabIndex = 1
        Me.LabelProductName.Text = "OI"
        '
        'lbl_InfosUeber
        '
        Me.lbl_InfosUeber.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfosUeber.Location = New System.Drawing.Point(6, 138)
        Me.lbl_InfosUeber.Margin = New System.Windows.Forms.Padding(6, 12, 6, 6)
        Me.lbl_InfosUeber.Name = "lbl_InfosUeber"
        Me.lbl_InfosUeber.Size = New System.Drawing.Size(413, 141)
        Me.lbl_InfosUeber.TabIndex = 0
        Me.lbl_InfosUeber.Text = "xxxxxXXX"
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = My.Resources.Resources.Hexagon_MI_RGB_hires
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(210, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'frmStartanzeige
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(675, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp_Allgemein)
        Me.Controls.Add(Me.grp_Lizenzinformationen)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartanzeige"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.grp_Lizenzinformationen.ResumeLayout(False)
        Me.grp_Lizenzinformationen.PerformLayout()
        Me.grp_Allgemein.ResumeLayout(False)
        Me.grp_Allgemein.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grp_Lizenzinformationen As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_LizenzUmfang As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Lizenzversion As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Auftragsnummer As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lbl_DongleID As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Datum As System.Windows.Forms.Label
    Friend WithEvents Lbl_art As System.Windows.Forms.Label
    Friend WithEvents Lbl_Werk As System.Windows.Forms.Label
    Friend WithEvents lbl_Kunde As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grp_Allgemein As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents lbl_InfosUeber As System.Windows.Forms.Label

End Class
