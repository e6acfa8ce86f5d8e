<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpaltenauswahl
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
        Me.cbx_Spaltenauswahl = New System.Windows.Forms.ComboBox()
        Me.but_Weiter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbx_Spaltenauswahl
        '
        Me.cbx_Spaltenauswahl.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.cbx_Spaltenauswahl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbx_Spaltenauswahl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_Spaltenauswahl.ForeColor = System.Drawing.Color.White
        Me.cbx_Spaltenauswahl.FormattingEnabled = True
        Me.cbx_Spaltenauswahl.Location = New System.Drawing.Point(12, 14)
        Me.cbx_Spaltenauswahl.Name = "cbx_Spaltenauswahl"
        Me.cbx_Spaltenauswahl.Size = New System.Drawing.Size(137, 23)
        Me.cbx_Spaltenauswahl.TabIndex = 0
        '
        'but_Weiter
        '
        Me.but_Weiter.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_Weiter.FlatAppearance.BorderSize = 2
        Me.but_Weiter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Weiter.Font = New System.Drawing.Font("Open Sans Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Weiter.ForeColor = System.Drawing.Color.White
        Me.but_Weiter.Location = New System.Drawing.Point(155, 12)
        Me.but_Weiter.Name = "but_Weiter"
        Me.but_Weiter.Size = New System.Drawing.Size(45, 28)
        Me.but_Weiter.TabIndex = 1
        Me.but_Weiter.Text = ">>"
        Me.but_Weiter.UseVisualStyleBackColor = True
        '
        'frmSpaltenauswahl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(213, 52)
        Me.Controls.Add(Me.but_Weiter)
        Me.Controls.Add(Me.cbx_Spaltenauswahl)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSpaltenauswahl"
        Me.Text = "frm_Spaltenauswahl"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbx_Spaltenauswahl As ComboBox
    Friend WithEvents but_Weiter As Button
End Class
