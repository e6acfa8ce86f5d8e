<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBeimPPAbbruch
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
        Me.grp_Abbruchkriterium = New System.Windows.Forms.GroupBox()
        Me.PbExclamation = New System.Windows.Forms.PictureBox()
        Me.LblProbeToSecurePosition = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.but_NeuStarten = New System.Windows.Forms.RadioButton()
        Me.but_MessungAbbrechen = New System.Windows.Forms.RadioButton()
        Me.but_NaechstesPPAusfuehren = New System.Windows.Forms.RadioButton()
        Me.grp_Abbruchkriterium.SuspendLayout()
        CType(Me.PbExclamation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp_Abbruchkriterium
        '
        Me.grp_Abbruchkriterium.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.grp_Abbruchkriterium.Controls.Add(Me.PbExclamation)
        Me.grp_Abbruchkriterium.Controls.Add(Me.LblProbeToSecurePosition)
        Me.grp_Abbruchkriterium.Controls.Add(Me.OK_Button)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_NeuStarten)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_MessungAbbrechen)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_NaechstesPPAusfuehren)
        Me.grp_Abbruchkriterium.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Abbruchkriterium.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_Abbruchkriterium.ForeColor = System.Drawing.Color.White
        Me.grp_Abbruchkriterium.Location = New System.Drawing.Point(12, 12)
        Me.grp_Abbruchkriterium.Margin = New System.Windows.Forms.Padding(12)
        Me.grp_Abbruchkriterium.Name = "grp_Abbruchkriterium"
        Me.grp_Abbruchkriterium.Size = New System.Drawing.Size(668, 216)
        Me.grp_Abbruchkriterium.TabIndex = 1
        Me.grp_Abbruchkriterium.TabStop = False
        Me.grp_Abbruchkriterium.Text = "Auswahl der Schließvariante:"
        '
        'PbExclamation
        '
        Me.PbExclamation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PbExclamation.Image = My.Resources.Resources.ExclamationLight
        Me.PbExclamation.Location = New System.Drawing.Point(15, 151)
        Me.PbExclamation.Margin = New System.Windows.Forms.Padding(12, 12, 3, 12)
        Me.PbExclamation.Name = "PbExclamation"
        Me.PbExclamation.Size = New System.Drawing.Size(50, 50)
        Me.PbExclamation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbExclamation.TabIndex = 5
        Me.PbExclamation.TabStop = False
        '
        'LblProbeToSecurePosition
        '
        Me.LblProbeToSecurePosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblProbeToSecurePosition.AutoSize = True
        Me.LblProbeToSecurePosition.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProbeToSecurePosition.ForeColor = System.Drawing.Color.Yellow
        Me.LblProbeToSecurePosition.Location = New System.Drawing.Point(71, 168)
        Me.LblProbeToSecurePosition.Margin = New System.Windows.Forms.Padding(3, 12, 12, 3)
        Me.LblProbeToSecurePosition.Name = "LblProbeToSecurePosition"
        Me.LblProbeToSecurePosition.Size = New System.Drawing.Size(452, 26)
        Me.LblProbeToSecurePosition.TabIndex = 4
        Me.LblProbeToSecurePosition.Text = "Achtung! Taster auf sichere Position verfahren!"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.OK_Button.FlatAppearance.BorderSize = 2
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.Location = New System.Drawing.Point(538, 164)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(12)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(115, 37)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        '
        'but_NeuStarten
        '
        Me.but_NeuStarten.AutoSize = True
        Me.but_NeuStarten.Checked = True
        Me.but_NeuStarten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_NeuStarten.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_NeuStarten.Location = New System.Drawing.Point(15, 38)
        Me.but_NeuStarten.Margin = New System.Windows.Forms.Padding(12, 9, 9, 3)
        Me.but_NeuStarten.Name = "but_NeuStarten"
        Me.but_NeuStarten.Size = New System.Drawing.Size(229, 26)
        Me.but_NeuStarten.TabIndex = 2
        Me.but_NeuStarten.TabStop = True
        Me.but_NeuStarten.Text = "Programmlauf neu starten"
        Me.but_NeuStarten.UseVisualStyleBackColor = True
        '
        'but_MessungAbbrechen
        '
        Me.but_MessungAbbrechen.AutoSize = True
        Me.but_MessungAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_MessungAbbrechen.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_MessungAbbrechen.Location = New System.Drawing.Point(15, 102)
        Me.but_MessungAbbrechen.Margin = New System.Windows.Forms.Padding(12, 3, 9, 3)
        Me.but_MessungAbbrechen.Name = "but_MessungAbbrechen"
        Me.but_MessungAbbrechen.Size = New System.Drawing.Size(182, 26)
        Me.but_MessungAbbrechen.TabIndex = 1
        Me.but_MessungAbbrechen.Text = "Messung Abbrechen"
        Me.but_MessungAbbrechen.UseVisualStyleBackColor = True
        '
        'but_NaechstesPPAusfuehren
        '
        Me.but_NaechstesPPAusfuehren.AutoSize = True
        Me.but_NaechstesPPAusfuehren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_NaechstesPPAusfuehren.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_NaechstesPPAusfuehren.Location = New System.Drawing.Point(15, 70)
        Me.but_NaechstesPPAusfuehren.Margin = New System.Windows.Forms.Padding(12, 3, 9, 3)
        Me.but_NaechstesPPAusfuehren.Name = "but_NaechstesPPAusfuehren"
        Me.but_NaechstesPPAusfuehren.Size = New System.Drawing.Size(334, 26)
        Me.but_NaechstesPPAusfuehren.TabIndex = 0
        Me.but_NaechstesPPAusfuehren.Text = "Mit dem nächsten Programm vortfahren"
        Me.but_NaechstesPPAusfuehren.UseVisualStyleBackColor = True
        '
        'FrmBeimPPAbbruch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(692, 240)
        Me.Controls.Add(Me.grp_Abbruchkriterium)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(620, 220)
        Me.Name = "FrmBeimPPAbbruch"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lauf abgebrochen"
        Me.TopMost = True
        Me.grp_Abbruchkriterium.ResumeLayout(False)
        Me.grp_Abbruchkriterium.PerformLayout()
        CType(Me.PbExclamation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp_Abbruchkriterium As GroupBox
    Friend WithEvents but_MessungAbbrechen As RadioButton
    Friend WithEvents but_NaechstesPPAusfuehren As RadioButton
    Friend WithEvents OK_Button As Button
    Friend WithEvents but_NeuStarten As RadioButton
    Friend WithEvents LblProbeToSecurePosition As Label
    Friend WithEvents PbExclamation As PictureBox
End Class
