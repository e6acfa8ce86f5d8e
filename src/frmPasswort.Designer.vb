<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasswort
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
        Me.lbl_Passwort = New System.Windows.Forms.Label()
        Me.tbx_Passwort = New System.Windows.Forms.TextBox()
        Me.but_Uebernehmen = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_Passwort
        '
        Me.lbl_Passwort.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Passwort.ForeColor = System.Drawing.Color.White
        Me.lbl_Passwort.Location = New System.Drawing.Point(12, 14)
        Me.lbl_Passwort.Name = "lbl_Passwort"
        Me.lbl_Passwort.Size = New System.Drawing.Size(306, 23)
        Me.lbl_Passwort.TabIndex = 0
        Me.lbl_Passwort.Text = "Passwort"
        '
        'tbx_Passwort
        '
        Me.tbx_Passwort.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbx_Passwort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbx_Passwort.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_Passwort.ForeColor = System.Drawing.Color.White
        Me.tbx_Passwort.Location = New System.Drawing.Point(12, 40)
        Me.tbx_Passwort.Name = "tbx_Passwort"
        Me.tbx_Passwort.Size = New System.Drawing.Size(306, 25)
        Me.tbx_Passwort.TabIndex = 1
        Me.tbx_Passwort.UseSystemPasswordChar = True
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_Uebernehmen.FlatAppearance.BorderSize = 2
        Me.but_Uebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Uebernehmen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernehmen.ForeColor = System.Drawing.Color.White
        Me.but_Uebernehmen.Location = New System.Drawing.Point(12, 76)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 30)
        Me.but_Uebernehmen.TabIndex = 2
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.UseVisualStyleBackColor = True
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_Abbrechen.FlatAppearance.BorderSize = 2
        Me.but_Abbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Abbrechen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.ForeColor = System.Drawing.Color.White
        Me.but_Abbrechen.Location = New System.Drawing.Point(168, 76)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 30)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'frmPasswort
        '
        Me.AcceptButton = Me.but_Uebernehmen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.CancelButton = Me.but_Abbrechen
        Me.ClientSize = New System.Drawing.Size(330, 118)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Controls.Add(Me.tbx_Passwort)
        Me.Controls.Add(Me.lbl_Passwort)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasswort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sicherheit"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl_Passwort As System.Windows.Forms.Label
    Friend WithEvents tbx_Passwort As System.Windows.Forms.TextBox
    Friend WithEvents but_Uebernehmen As System.Windows.Forms.Button
    Friend WithEvents but_Abbrechen As System.Windows.Forms.Button
End Class
