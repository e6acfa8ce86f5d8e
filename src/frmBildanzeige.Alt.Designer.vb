<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBildanzeige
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pic_Anzeige = New System.Windows.Forms.PictureBox()
        Me.but_Weiter = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.TimerFormSchliessenUndMessungStarten = New System.Windows.Forms.Timer(Me.components)
        Me.butZurVorrichtungsansichtGehen = New System.Windows.Forms.Button()
        CType(Me.pic_Anzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic_Anzeige
        '
        Me.pic_Anzeige.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pic_Anzeige.BackColor = System.Drawing.SystemColors.Control
        Me.pic_Anzeige.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Anzeige.Location = New System.Drawing.Point(12, 13)
        Me.pic_Anzeige.Name = "pic_Anzeige"
        Me.pic_Anzeige.Size = New System.Drawing.Size(1133, 810)
        Me.pic_Anzeige.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Anzeige.TabIndex = 0
        Me.pic_Anzeige.TabStop = False
        '
        'but_Weiter
        '
        Me.but_Weiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Weiter.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.but_Weiter.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.but_Weiter.FlatAppearance.BorderSize = 5
        Me.but_Weiter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Weiter.Location = New System.Drawing.Point(941, 764)
        Me.but_Weiter.Name = "but_Weiter"
        Me.but_Weiter.Size = New System.Drawing.Size(193, 49)
        Me.but_Weiter.TabIndex = 1
        Me.but_Weiter.Text = ">>"
        Me.but_Weiter.UseVisualStyleBackColor = False
        Me.but_Weiter.Visible = False
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.but_Abbrechen.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.but_Abbrechen.FlatAppearance.BorderSize = 5
        Me.but_Abbrechen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Location = New System.Drawing.Point(469, 764)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(193, 49)
        Me.but_Abbrechen.TabIndex = 2
        Me.but_Abbrechen.Text = "Abbrech"
        Me.but_Abbrechen.UseVisualStyleBackColor = False
        Me.but_Abbrechen.Visible = False
        '
        'TimerFormSchliessenUndMessungStarten
        '
        '
        'butZurVorrichtungsansichtGehen
        '
        Me.butZurVorrichtungsansichtGehen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butZurVorrichtungsansichtGehen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butZurVorrichtungsansichtGehen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.butZurVorrichtungsansichtGehen.Location = New System.Drawing.Point(742, 764)
        Me.butZurVorrichtungsansichtGehen.Name = "butZurVorrichtungsansichtGehen"
        Me.butZurVorrichtungsansichtGehen.Size = New System.Drawing.Size(193, 49)
        Me.butZurVorrichtungsansichtGehen.TabIndex = 3
        Me.butZurVorrichtungsansichtGehen.Text = "Vorrichtungsansicht"
        Me.butZurVorrichtungsansichtGehen.UseVisualStyleBackColor = False
        Me.butZurVorrichtungsansichtGehen.Visible = False
        '
        'frmBildanzeige
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1157, 836)
        Me.Controls.Add(Me.butZurVorrichtungsansichtGehen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Weiter)
        Me.Controls.Add(Me.pic_Anzeige)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBildanzeige"
        Me.Padding = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bildanzeige"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pic_Anzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
