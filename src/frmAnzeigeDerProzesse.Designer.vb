<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigeDerProzesse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnzeigeDerProzesse))
        Me.lbxProzesse = New System.Windows.Forms.ListBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.grpInfoProzesse = New System.Windows.Forms.GroupBox()
        Me.grpInfoProzesse.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbxProzesse
        '
        Me.lbxProzesse.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.lbxProzesse.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxProzesse.ForeColor = System.Drawing.Color.White
        Me.lbxProzesse.FormattingEnabled = True
        Me.lbxProzesse.ItemHeight = 26
        Me.lbxProzesse.Location = New System.Drawing.Point(136, 217)
        Me.lbxProzesse.Name = "lbxProzesse"
        Me.lbxProzesse.Size = New System.Drawing.Size(794, 186)
        Me.lbxProzesse.TabIndex = 0
        '
        'lbl1
        '
        Me.lbl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl1.Font = New System.Drawing.Font("Open Sans", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(19, 97)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(1036, 45)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "..."
        '
        'lbl2
        '
        Me.lbl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl2.Font = New System.Drawing.Font("Open Sans", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(19, 151)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(1036, 45)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "..."
        '
        'grpInfoProzesse
        '
        Me.grpInfoProzesse.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.grpInfoProzesse.Controls.Add(Me.lbxProzesse)
        Me.grpInfoProzesse.Controls.Add(Me.lbl2)
        Me.grpInfoProzesse.Controls.Add(Me.lbl1)
        Me.grpInfoProzesse.Font = New System.Drawing.Font("Open Sans", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpInfoProzesse.ForeColor = System.Drawing.Color.White
        Me.grpInfoProzesse.Location = New System.Drawing.Point(12, 43)
        Me.grpInfoProzesse.Name = "grpInfoProzesse"
        Me.grpInfoProzesse.Size = New System.Drawing.Size(1073, 473)
        Me.grpInfoProzesse.TabIndex = 3
        Me.grpInfoProzesse.TabStop = False
        Me.grpInfoProzesse.Text = "Prozesse"
        '
        'frmAnzeigeDerProzesse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1098, 530)
        Me.Controls.Add(Me.grpInfoProzesse)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnzeigeDerProzesse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.grpInfoProzesse.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbxProzesse As System.Windows.Forms.ListBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents grpInfoProzesse As System.Windows.Forms.GroupBox
End Class
