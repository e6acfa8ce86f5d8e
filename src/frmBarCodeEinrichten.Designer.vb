<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarCodeEinrichten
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
        Me.tbx_BarCodeEinrichten = New System.Windows.Forms.TextBox()
        Me.but_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tbx_BarCodeEinrichten
        '
        Me.tbx_BarCodeEinrichten.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbx_BarCodeEinrichten.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbx_BarCodeEinrichten.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbx_BarCodeEinrichten.ForeColor = System.Drawing.Color.White
        Me.tbx_BarCodeEinrichten.Location = New System.Drawing.Point(12, 13)
        Me.tbx_BarCodeEinrichten.Name = "tbx_BarCodeEinrichten"
        Me.tbx_BarCodeEinrichten.Size = New System.Drawing.Size(178, 26)
        Me.tbx_BarCodeEinrichten.TabIndex = 0
        '
        'but_OK
        '
        Me.but_OK.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_OK.FlatAppearance.BorderSize = 2
        Me.but_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_OK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_OK.Location = New System.Drawing.Point(196, 13)
        Me.but_OK.Margin = New System.Windows.Forms.Padding(0)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(55, 27)
        Me.but_OK.TabIndex = 1
        Me.but_OK.Text = ">>"
        Me.but_OK.UseVisualStyleBackColor = True
        '
        'frmBarCodeEinrichten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(266, 54)
        Me.Controls.Add(Me.but_OK)
        Me.Controls.Add(Me.tbx_BarCodeEinrichten)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBarCodeEinrichten"
        Me.Padding = New System.Windows.Forms.Padding(9, 11, 9, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Barcode Einr"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbx_BarCodeEinrichten As TextBox
    Friend WithEvents but_OK As Button
End Class
