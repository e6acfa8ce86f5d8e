<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListeDerProzesseEinrichten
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grp_ListeDerProzesse = New System.Windows.Forms.GroupBox()
        Me.dgvListeDerProzesse = New System.Windows.Forms.DataGridView()
        Me.Prozessname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.but_Uebernehmen = New System.Windows.Forms.Button()
        Me.grp_ListeDerProzesse.SuspendLayout()
        CType(Me.dgvListeDerProzesse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp_ListeDerProzesse
        '
        Me.grp_ListeDerProzesse.Controls.Add(Me.dgvListeDerProzesse)
        Me.grp_ListeDerProzesse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_ListeDerProzesse.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_ListeDerProzesse.ForeColor = System.Drawing.Color.White
        Me.grp_ListeDerProzesse.Location = New System.Drawing.Point(10, 10)
        Me.grp_ListeDerProzesse.Name = "grp_ListeDerProzesse"
        Me.grp_ListeDerProzesse.Size = New System.Drawing.Size(394, 236)
        Me.grp_ListeDerProzesse.TabIndex = 1
        Me.grp_ListeDerProzesse.TabStop = False
        Me.grp_ListeDerProzesse.Text = "Prozesse"
        '
        'dgvListeDerProzesse
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvListeDerProzesse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvListeDerProzesse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvListeDerProzesse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Prozessname})
        Me.dgvListeDerProzesse.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvListeDerProzesse.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvListeDerProzesse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvListeDerProzesse.Location = New System.Drawing.Point(3, 21)
        Me.dgvListeDerProzesse.Name = "dgvListeDerProzesse"
        Me.dgvListeDerProzesse.Size = New System.Drawing.Size(388, 212)
        Me.dgvListeDerProzesse.TabIndex = 1
        '
        'Prozessname
        '
        Me.Prozessname.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Prozessname.HeaderText = "Prozessname"
        Me.Prozessname.Name = "Prozessname"
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_Abbrechen.FlatAppearance.BorderSize = 2
        Me.but_Abbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Abbrechen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Location = New System.Drawing.Point(254, 249)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 30)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Uebernehmen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_Uebernehmen.FlatAppearance.BorderSize = 2
        Me.but_Uebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Uebernehmen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernehmen.Location = New System.Drawing.Point(98, 249)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 30)
        Me.but_Uebernehmen.TabIndex = 2
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.UseVisualStyleBackColor = True
        '
        'frmListeDerProzesseEinrichten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(414, 291)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Controls.Add(Me.grp_ListeDerProzesse)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "frmListeDerProzesseEinrichten"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liste der Prozesse einrichten"
        Me.TopMost = True
        Me.grp_ListeDerProzesse.ResumeLayout(False)
        CType(Me.dgvListeDerProzesse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grp_ListeDerProzesse As System.Windows.Forms.GroupBox
    Friend WithEvents dgvListeDerProzesse As System.Windows.Forms.DataGridView
    Friend WithEvents Prozessname As DataGridViewTextBoxColumn
    Friend WithEvents but_Abbrechen As Button
    Friend WithEvents but_Uebernehmen As Button
End Class
