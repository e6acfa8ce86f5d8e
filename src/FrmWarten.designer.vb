<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWarten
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWarten))
        Me.lbl_WartenBitte = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanWarten = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanWarten.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_WartenBitte
        '
        Me.lbl_WartenBitte.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.lbl_WartenBitte.Font = New System.Drawing.Font("Open Sans", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_WartenBitte.ForeColor = System.Drawing.Color.White
        Me.lbl_WartenBitte.Location = New System.Drawing.Point(85, 12)
        Me.lbl_WartenBitte.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_WartenBitte.Name = "lbl_WartenBitte"
        Me.lbl_WartenBitte.Size = New System.Drawing.Size(700, 62)
        Me.lbl_WartenBitte.TabIndex = 0
        Me.lbl_WartenBitte.Text = "Bitte warten"
        Me.lbl_WartenBitte.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = My.Resources.Resources.Time
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 62)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'PanWarten
        '
        Me.PanWarten.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.PanWarten.Controls.Add(Me.PictureBox1)
        Me.PanWarten.Controls.Add(Me.lbl_WartenBitte)
        Me.PanWarten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanWarten.Location = New System.Drawing.Point(1, 1)
        Me.PanWarten.Margin = New System.Windows.Forms.Padding(6)
        Me.PanWarten.Name = "PanWarten"
        Me.PanWarten.Padding = New System.Windows.Forms.Padding(9)
        Me.PanWarten.Size = New System.Drawing.Size(798, 86)
        Me.PanWarten.TabIndex = 2
        '
        'FrmWarten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 88)
        Me.Controls.Add(Me.PanWarten)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWarten"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Text = "frm_Warten"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanWarten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_WartenBitte As Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanWarten As System.Windows.Forms.Panel
End Class
