<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeimPPAbbruch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBeimPPAbbruch))
        Me.grp_Abbruchkriterium = New System.Windows.Forms.GroupBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.but_NeuStarten = New System.Windows.Forms.RadioButton()
        Me.but_MessungAbbrechen = New System.Windows.Forms.RadioButton()
        Me.but_NaechstesPPAusfuehren = New System.Windows.Forms.RadioButton()
        Me.grp_Abbruchkriterium.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_Abbruchkriterium
        '
        Me.grp_Abbruchkriterium.BackColor = System.Drawing.SystemColors.Control
        Me.grp_Abbruchkriterium.Controls.Add(Me.OK_Button)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_NeuStarten)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_MessungAbbrechen)
        Me.grp_Abbruchkriterium.Controls.Add(Me.but_NaechstesPPAusfuehren)
        Me.grp_Abbruchkriterium.Location = New System.Drawing.Point(12, 12)
        Me.grp_Abbruchkriterium.Name = "grp_Abbruchkriterium"
        Me.grp_Abbruchkriterium.Size = New System.Drawing.Size(286, 108)
        Me.grp_Abbruchkriterium.TabIndex = 1
        Me.grp_Abbruchkriterium.TabStop = False
        Me.grp_Abbruchkriterium.Text = "Auswahl der Schließvariante:"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(201, 71)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 25)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        '
        'but_NeuStarten
        '
        Me.but_NeuStarten.AutoSize = True
        Me.but_NeuStarten.Checked = True
        Me.but_NeuStarten.Location = New System.Drawing.Point(20, 25)
        Me.but_NeuStarten.Name = "but_NeuStarten"
        Me.but_NeuStarten.Size = New System.Drawing.Size(149, 18)
        Me.but_NeuStarten.TabIndex = 2
        Me.but_NeuStarten.TabStop = True
        Me.but_NeuStarten.Text = "Programmlauf neu starten"
        Me.but_NeuStarten.UseVisualStyleBackColor = True
        '
        'but_MessungAbbrechen
        '
        Me.but_MessungAbbrechen.AutoSize = True
        Me.but_MessungAbbrechen.Location = New System.Drawing.Point(20, 74)
        Me.but_MessungAbbrechen.Name = "but_MessungAbbrechen"
        Me.but_MessungAbbrechen.Size = New System.Drawing.Size(125, 18)
        Me.but_MessungAbbrechen.TabIndex = 1
        Me.but_MessungAbbrechen.Text = "Messung Abbrechen"
        Me.but_MessungAbbrechen.UseVisualStyleBackColor = True
        '
        'but_NaechstesPPAusfuehren
        '
        Me.but_NaechstesPPAusfuehren.AutoSize = True
        Me.but_NaechstesPPAusfuehren.Location = New System.Drawing.Point(20, 50)
        Me.but_NaechstesPPAusfuehren.Name = "but_NaechstesPPAusfuehren"
        Me.but_NaechstesPPAusfuehren.Size = New System.Drawing.Size(214, 18)
        Me.but_NaechstesPPAusfuehren.TabIndex = 0
        Me.but_NaechstesPPAusfuehren.Text = "Mit dem nächsten Programm vortfahren"
        Me.but_NaechstesPPAusfuehren.UseVisualStyleBackColor = True
        '
        'frm_BeimPPAbbruch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.ForestGreen
        Me.ClientSize = New System.Drawing.Size(310, 132)
        Me.Controls.Add(Me.grp_Abbruchkriterium)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_BeimPPAbbruch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lauf abgebrochen"
        Me.TopMost = True
        Me.grp_Abbruchkriterium.ResumeLayout(False)
        Me.grp_Abbruchkriterium.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
