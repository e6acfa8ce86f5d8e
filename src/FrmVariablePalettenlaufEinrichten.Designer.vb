<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmVariablePalettenlaufEinrichten
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVariablePalettenlaufEinrichten))
        Me.dgvVariablePalettenlaufEinrichten = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.but_Uebernehmen = New System.Windows.Forms.Button()
        Me.but_Abbrechen = New System.Windows.Forms.Button()
        Me.grbVariablen = New System.Windows.Forms.GroupBox()
        Me.LblDefaultIsLoaded = New System.Windows.Forms.Label()
        Me.BtSetDefault = New System.Windows.Forms.Button()
        Me.BtLoadDefault = New System.Windows.Forms.Button()
        Me.dgvMessauftragPalettenlaufBereiche = New System.Windows.Forms.DataGridView()
        Me.BereichsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPBreiche = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.grbBereiche = New System.Windows.Forms.GroupBox()
        Me.TimerMenuSchliessen = New System.Windows.Forms.Timer(Me.components)
        Me.taskmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TimerSetFocus = New System.Windows.Forms.Timer(Me.components)
        Me.TlpPaletEinrichten = New System.Windows.Forms.TableLayoutPanel()
        Me.LblPalletAssignmentChanged = New System.Windows.Forms.Label()
        CType(Me.dgvVariablePalettenlaufEinrichten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbVariablen.SuspendLayout()
        CType(Me.dgvMessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbBereiche.SuspendLayout()
        Me.TlpPaletEinrichten.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvVariablePalettenlaufEinrichten
        '
        Me.dgvVariablePalettenlaufEinrichten.AllowUserToAddRows = False
        Me.dgvVariablePalettenlaufEinrichten.AllowUserToDeleteRows = False
        Me.dgvVariablePalettenlaufEinrichten.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVariablePalettenlaufEinrichten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVariablePalettenlaufEinrichten.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.dgvVariablePalettenlaufEinrichten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVariablePalettenlaufEinrichten.Location = New System.Drawing.Point(3, 66)
        Me.dgvVariablePalettenlaufEinrichten.Name = "dgvVariablePalettenlaufEinrichten"
        Me.dgvVariablePalettenlaufEinrichten.ReadOnly = True
        Me.dgvVariablePalettenlaufEinrichten.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dgvVariablePalettenlaufEinrichten.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvVariablePalettenlaufEinrichten.RowTemplate.Height = 50
        Me.dgvVariablePalettenlaufEinrichten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvVariablePalettenlaufEinrichten.Size = New System.Drawing.Size(575, 426)
        Me.dgvVariablePalettenlaufEinrichten.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Column1"
        Me.Column1.MinimumWidth = 100
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 118
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Uebernehmen.AutoSize = True
        Me.but_Uebernehmen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but_Uebernehmen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_Uebernehmen.FlatAppearance.BorderSize = 2
        Me.but_Uebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Uebernehmen.Font = New System.Drawing.Font("Open Sans", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernehmen.Location = New System.Drawing.Point(656, 519)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(148, 34)
        Me.but_Uebernehmen.TabIndex = 1
        Me.but_Uebernehmen.Text = "Messung starten"
        Me.but_Uebernehmen.UseVisualStyleBackColor = True
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Abbrechen.AutoSize = True
        Me.but_Abbrechen.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.but_Abbrechen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_Abbrechen.FlatAppearance.BorderSize = 2
        Me.but_Abbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Abbrechen.Font = New System.Drawing.Font("Open Sans", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Location = New System.Drawing.Point(810, 519)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(104, 34)
        Me.but_Abbrechen.TabIndex = 2
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.UseVisualStyleBackColor = True
        '
        'grbVariablen
        '
        Me.grbVariablen.Controls.Add(Me.LblDefaultIsLoaded)
        Me.grbVariablen.Controls.Add(Me.BtSetDefault)
        Me.grbVariablen.Controls.Add(Me.dgvVariablePalettenlaufEinrichten)
        Me.grbVariablen.Controls.Add(Me.BtLoadDefault)
        Me.grbVariablen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbVariablen.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbVariablen.ForeColor = System.Drawing.Color.White
        Me.grbVariablen.Location = New System.Drawing.Point(3, 3)
        Me.grbVariablen.Name = "grbVariablen"
        Me.grbVariablen.Padding = New System.Windows.Forms.Padding(3, 40, 3, 3)
        Me.grbVariablen.Size = New System.Drawing.Size(581, 495)
        Me.grbVariablen.TabIndex = 4
        Me.grbVariablen.TabStop = False
        Me.grbVariablen.Text = "Programmvariablen"
        '
        'LblDefaultIsLoaded
        '
        Me.LblDefaultIsLoaded.AutoSize = True
        Me.LblDefaultIsLoaded.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDefaultIsLoaded.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblDefaultIsLoaded.Location = New System.Drawing.Point(272, 37)
        Me.LblDefaultIsLoaded.Margin = New System.Windows.Forms.Padding(9)
        Me.LblDefaultIsLoaded.Name = "LblDefaultIsLoaded"
        Me.LblDefaultIsLoaded.Size = New System.Drawing.Size(103, 17)
        Me.LblDefaultIsLoaded.TabIndex = 30
        Me.LblDefaultIsLoaded.Text = "Standard geladen"
        Me.LblDefaultIsLoaded.Visible = False
        '
        'BtSetDefault
        '
        Me.BtSetDefault.AutoSize = True
        Me.BtSetDefault.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtSetDefault.FlatAppearance.BorderColor = System.Drawing.Color.DodgerBlue
        Me.BtSetDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtSetDefault.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtSetDefault.Location = New System.Drawing.Point(6, 30)
        Me.BtSetDefault.Name = "BtSetDefault"
        Me.BtSetDefault.Size = New System.Drawing.Size(137, 30)
        Me.BtSetDefault.TabIndex = 29
        Me.BtSetDefault.Text = "Als Standard setzen"
        Me.BtSetDefault.UseVisualStyleBackColor = True
        '
        'BtLoadDefault
        '
        Me.BtLoadDefault.AutoSize = True
        Me.BtLoadDefault.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtLoadDefault.FlatAppearance.BorderColor = System.Drawing.Color.DodgerBlue
        Me.BtLoadDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtLoadDefault.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtLoadDefault.Location = New System.Drawing.Point(149, 30)
        Me.BtLoadDefault.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.BtLoadDefault.Name = "BtLoadDefault"
        Me.BtLoadDefault.Size = New System.Drawing.Size(111, 30)
        Me.BtLoadDefault.TabIndex = 30
        Me.BtLoadDefault.Text = "Standard laden"
        Me.BtLoadDefault.UseVisualStyleBackColor = True
        Me.BtLoadDefault.Visible = False
        '
        'dgvMessauftragPalettenlaufBereiche
        '
        Me.dgvMessauftragPalettenlaufBereiche.AllowUserToAddRows = False
        Me.dgvMessauftragPalettenlaufBereiche.AllowUserToDeleteRows = False
        Me.dgvMessauftragPalettenlaufBereiche.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufBereiche.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMessauftragPalettenlaufBereiche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMessauftragPalettenlaufBereiche.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BereichsName, Me.PPBreiche})
        Me.dgvMessauftragPalettenlaufBereiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMessauftragPalettenlaufBereiche.Location = New System.Drawing.Point(3, 66)
        Me.dgvMessauftragPalettenlaufBereiche.Name = "dgvMessauftragPalettenlaufBereiche"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMessauftragPalettenlaufBereiche.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvMessauftragPalettenlaufBereiche.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvMessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvMessauftragPalettenlaufBereiche.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvMessauftragPalettenlaufBereiche.RowTemplate.Height = 50
        Me.dgvMessauftragPalettenlaufBereiche.Size = New System.Drawing.Size(305, 426)
        Me.dgvMessauftragPalettenlaufBereiche.TabIndex = 26
        '
        'BereichsName
        '
        Me.BereichsName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.BereichsName.DefaultCellStyle = DataGridViewCellStyle5
        Me.BereichsName.HeaderText = "Bereichsname"
        Me.BereichsName.MinimumWidth = 100
        Me.BereichsName.Name = "BereichsName"
        Me.BereichsName.ReadOnly = True
        Me.BereichsName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPBreiche
        '
        Me.PPBreiche.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PPBreiche.HeaderText = "Aktivieren"
        Me.PPBreiche.MinimumWidth = 50
        Me.PPBreiche.Name = "PPBreiche"
        '
        'grbBereiche
        '
        Me.grbBereiche.Controls.Add(Me.dgvMessauftragPalettenlaufBereiche)
        Me.grbBereiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbBereiche.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbBereiche.ForeColor = System.Drawing.Color.White
        Me.grbBereiche.Location = New System.Drawing.Point(590, 3)
        Me.grbBereiche.Name = "grbBereiche"
        Me.grbBereiche.Padding = New System.Windows.Forms.Padding(3, 40, 3, 3)
        Me.grbBereiche.Size = New System.Drawing.Size(311, 495)
        Me.grbBereiche.TabIndex = 27
        Me.grbBereiche.TabStop = False
        Me.grbBereiche.Text = "Bereiche"
        '
        'TimerMenuSchliessen
        '
        '
        'taskmenu
        '
        Me.taskmenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.taskmenu.Name = "taskmenu"
        Me.taskmenu.Size = New System.Drawing.Size(61, 4)
        '
        'TimerSetFocus
        '
        '
        'TlpPaletEinrichten
        '
        Me.TlpPaletEinrichten.ColumnCount = 2
        Me.TlpPaletEinrichten.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TlpPaletEinrichten.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TlpPaletEinrichten.Controls.Add(Me.grbVariablen, 0, 0)
        Me.TlpPaletEinrichten.Controls.Add(Me.grbBereiche, 1, 0)
        Me.TlpPaletEinrichten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlpPaletEinrichten.Location = New System.Drawing.Point(10, 10)
        Me.TlpPaletEinrichten.Name = "TlpPaletEinrichten"
        Me.TlpPaletEinrichten.RowCount = 1
        Me.TlpPaletEinrichten.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpPaletEinrichten.Size = New System.Drawing.Size(904, 501)
        Me.TlpPaletEinrichten.TabIndex = 28
        '
        'LblPalletAssignmentChanged
        '
        Me.LblPalletAssignmentChanged.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPalletAssignmentChanged.AutoSize = True
        Me.LblPalletAssignmentChanged.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPalletAssignmentChanged.ForeColor = System.Drawing.Color.Yellow
        Me.LblPalletAssignmentChanged.Location = New System.Drawing.Point(12, 525)
        Me.LblPalletAssignmentChanged.Name = "LblPalletAssignmentChanged"
        Me.LblPalletAssignmentChanged.Size = New System.Drawing.Size(485, 22)
        Me.LblPalletAssignmentChanged.TabIndex = 29
        Me.LblPalletAssignmentChanged.Text = "Pallet assignment has been changed. Please check your values."
        Me.LblPalletAssignmentChanged.Visible = False
        '
        'FrmVariablePalettenlaufEinrichten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(924, 561)
        Me.Controls.Add(Me.LblPalletAssignmentChanged)
        Me.Controls.Add(Me.TlpPaletEinrichten)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(940, 250)
        Me.Name = "FrmVariablePalettenlaufEinrichten"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 50)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Palettenlauf einrichten"
        Me.TopMost = True
        CType(Me.dgvVariablePalettenlaufEinrichten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbVariablen.ResumeLayout(False)
        Me.grbVariablen.PerformLayout()
        CType(Me.dgvMessauftragPalettenlaufBereiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbBereiche.ResumeLayout(False)
        Me.TlpPaletEinrichten.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvVariablePalettenlaufEinrichten As DataGridView
    Friend WithEvents but_Uebernehmen As Button
    Friend WithEvents but_Abbrechen As Button
    Friend WithEvents grbVariablen As GroupBox
    Friend WithEvents dgvMessauftragPalettenlaufBereiche As DataGridView
    Friend WithEvents grbBereiche As GroupBox
    Friend WithEvents TimerMenuSchliessen As Timer
    Friend WithEvents taskmenu As ContextMenuStrip
    Friend WithEvents TimerSetFocus As Timer
    Friend WithEvents TlpPaletEinrichten As TableLayoutPanel
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents BereichsName As DataGridViewTextBoxColumn
    Friend WithEvents PPBreiche As DataGridViewCheckBoxColumn
    Friend WithEvents BtSetDefault As Button
    Friend WithEvents BtLoadDefault As Button
    Friend WithEvents LblPalletAssignmentChanged As Label
    Friend WithEvents LblDefaultIsLoaded As Label
End Class
