<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVariablePalettenlaufEinrichten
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
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVariablePalettenlaufEinrichten))
        Me.grd_VariablePalettenlaufEinrichten = New System.Windows.Forms.DataGridView()
        Me.but_Uebernehmen = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.grb_Variablen = New System.Windows.Forms.GroupBox()
        Me.rbt_InAlle = New System.Windows.Forms.RadioButton()
        Me.rbt_InSpalte = New System.Windows.Forms.RadioButton()
        Me.but_Kopieren = New System.Windows.Forms.Button()
        Me.grd_MessauftragPalettenlaufBereiche = New System.Windows.Forms.DataGridView()
        Me.BereichsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPBreiche = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.grb_Bereiche = New System.Windows.Forms.GroupBox()
        Me.TimerMenuSchliessen = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grd_VariablePalettenlaufEinrichten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_Variablen.SuspendLayout()
        CType(Me.grd_MessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_Bereiche.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd_VariablePalettenlaufEinrichten
        '
        Me.grd_VariablePalettenlaufEinrichten.AllowUserToAddRows = False
        Me.grd_VariablePalettenlaufEinrichten.AllowUserToDeleteRows = False
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd_VariablePalettenlaufEinrichten.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle61
        Me.grd_VariablePalettenlaufEinrichten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_VariablePalettenlaufEinrichten.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd_VariablePalettenlaufEinrichten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_VariablePalettenlaufEinrichten.Location = New System.Drawing.Point(6, 37)
        Me.grd_VariablePalettenlaufEinrichten.Name = "grd_VariablePalettenlaufEinrichten"
        Me.grd_VariablePalettenlaufEinrichten.ReadOnly = True
        Me.grd_VariablePalettenlaufEinrichten.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grd_VariablePalettenlaufEinrichten.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd_VariablePalettenlaufEinrichten.RowTemplate.Height = 50
        Me.grd_VariablePalettenlaufEinrichten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grd_VariablePalettenlaufEinrichten.Size = New System.Drawing.Size(643, 273)
        Me.grd_VariablePalettenlaufEinrichten.TabIndex = 0
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Uebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernehmen.Location = New System.Drawing.Point(898, 461)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(192, 60)
        Me.but_Uebernehmen.TabIndex = 1
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.UseVisualStyleBackColor = True
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Location = New System.Drawing.Point(1096, 461)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(192, 60)
        Me.but_Abbrechen.TabIndex = 2
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'grb_Variablen
        '
        Me.grb_Variablen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grb_Variablen.Controls.Add(Me.rbt_InAlle)
        Me.grb_Variablen.Controls.Add(Me.rbt_InSpalte)
        Me.grb_Variablen.Controls.Add(Me.but_Kopieren)
        Me.grb_Variablen.Controls.Add(Me.grd_VariablePalettenlaufEinrichten)
        Me.grb_Variablen.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb_Variablen.Location = New System.Drawing.Point(12, 6)
        Me.grb_Variablen.Name = "grb_Variablen"
        Me.grb_Variablen.Size = New System.Drawing.Size(655, 449)
        Me.grb_Variablen.TabIndex = 4
        Me.grb_Variablen.TabStop = False
        Me.grb_Variablen.Text = "Programmvariablen"
        '
        'rbt_InAlle
        '
        Me.rbt_InAlle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbt_InAlle.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbt_InAlle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt_InAlle.Location = New System.Drawing.Point(78, 409)
        Me.rbt_InAlle.Name = "rbt_InAlle"
        Me.rbt_InAlle.Size = New System.Drawing.Size(398, 34)
        Me.rbt_InAlle.TabIndex = 6
        Me.rbt_InAlle.Text = "In alle"
        Me.rbt_InAlle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbt_InAlle.UseVisualStyleBackColor = True
        '
        'rbt_InSpalte
        '
        Me.rbt_InSpalte.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbt_InSpalte.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbt_InSpalte.Checked = True
        Me.rbt_InSpalte.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt_InSpalte.Location = New System.Drawing.Point(78, 369)
        Me.rbt_InSpalte.Name = "rbt_InSpalte"
        Me.rbt_InSpalte.Size = New System.Drawing.Size(398, 34)
        Me.rbt_InSpalte.TabIndex = 5
        Me.rbt_InSpalte.TabStop = True
        Me.rbt_InSpalte.Text = "In Spalte"
        Me.rbt_InSpalte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbt_InSpalte.UseVisualStyleBackColor = True
        '
        'but_Kopieren
        '
        Me.but_Kopieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Kopieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Kopieren.Location = New System.Drawing.Point(482, 385)
        Me.but_Kopieren.Name = "but_Kopieren"
        Me.but_Kopieren.Size = New System.Drawing.Size(167, 44)
        Me.but_Kopieren.TabIndex = 4
        Me.but_Kopieren.Text = "Kopieren"
        Me.but_Kopieren.UseVisualStyleBackColor = True
        '
        'grd_MessauftragPalettenlaufBereiche
        '
        Me.grd_MessauftragPalettenlaufBereiche.AllowUserToAddRows = False
        Me.grd_MessauftragPalettenlaufBereiche.AllowUserToDeleteRows = False
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd_MessauftragPalettenlaufBereiche.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle62
        Me.grd_MessauftragPalettenlaufBereiche.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd_MessauftragPalettenlaufBereiche.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle63.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_MessauftragPalettenlaufBereiche.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle63
        Me.grd_MessauftragPalettenlaufBereiche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd_MessauftragPalettenlaufBereiche.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BereichsName, Me.PPBreiche})
        Me.grd_MessauftragPalettenlaufBereiche.Location = New System.Drawing.Point(17, 37)
        Me.grd_MessauftragPalettenlaufBereiche.Name = "grd_MessauftragPalettenlaufBereiche"
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle64.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle64.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle64.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle64.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle64.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd_MessauftragPalettenlaufBereiche.RowHeadersDefaultCellStyle = DataGridViewCellStyle64
        Me.grd_MessauftragPalettenlaufBereiche.RowHeadersVisible = False
        Me.grd_MessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grd_MessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd_MessauftragPalettenlaufBereiche.RowTemplate.Height = 50
        Me.grd_MessauftragPalettenlaufBereiche.Size = New System.Drawing.Size(586, 396)
        Me.grd_MessauftragPalettenlaufBereiche.TabIndex = 26
        '
        'BereichsName
        '
        Me.BereichsName.HeaderText = "Bereichsname"
        Me.BereichsName.Name = "BereichsName"
        Me.BereichsName.ReadOnly = True
        '
        'PPBreiche
        '
        Me.PPBreiche.HeaderText = "Aktivieren"
        Me.PPBreiche.Name = "PPBreiche"
        '
        'grb_Bereiche
        '
        Me.grb_Bereiche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grb_Bereiche.Controls.Add(Me.grd_MessauftragPalettenlaufBereiche)
        Me.grb_Bereiche.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb_Bereiche.Location = New System.Drawing.Point(673, 6)
        Me.grb_Bereiche.Name = "grb_Bereiche"
        Me.grb_Bereiche.Size = New System.Drawing.Size(615, 449)
        Me.grb_Bereiche.TabIndex = 27
        Me.grb_Bereiche.TabStop = False
        Me.grb_Bereiche.Text = "Bereiche"
        '
        'TimerMenuSchliessen
        '
        '
        'frmVariablePalettenlaufEinrichten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1300, 528)
        Me.Controls.Add(Me.grb_Bereiche)
        Me.Controls.Add(Me.grb_Variablen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmVariablePalettenlaufEinrichten"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Palettenlauf einrichten"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd_VariablePalettenlaufEinrichten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_Variablen.ResumeLayout(False)
        CType(Me.grd_MessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_Bereiche.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd_VariablePalettenlaufEinrichten As System.Windows.Forms.DataGridView
    Friend WithEvents grb_Variablen As System.Windows.Forms.GroupBox
    Friend WithEvents but_Kopieren As System.Windows.Forms.Button
    Friend WithEvents rbt_InAlle As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_InSpalte As System.Windows.Forms.RadioButton
    Friend WithEvents grd_MessauftragPalettenlaufBereiche As System.Windows.Forms.DataGridView
    Friend WithEvents grb_Bereiche As System.Windows.Forms.GroupBox
End Class
