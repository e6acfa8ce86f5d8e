<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPalettenlaufKonfigurieren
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPalettenlaufKonfigurieren))
        Me.grtProgrammVariable = New System.Windows.Forms.DataGridView()
        Me.Programmvariablen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bereiche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kommentar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EintraegeNullen = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AlleGleich = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.but_DateiErstellen = New System.Windows.Forms.Button()
        Me.but_DateiImportieren = New System.Windows.Forms.Button()
        Me.but_Schliessen = New System.Windows.Forms.Button()
        Me.but_DateiLoeschen = New System.Windows.Forms.Button()
        Me.but_BildZuweisen = New System.Windows.Forms.Button()
        Me.pic_Teil = New System.Windows.Forms.PictureBox()
        Me.butVariablenInsProgramm = New System.Windows.Forms.Button()
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden = New System.Windows.Forms.Label()
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden = New System.Windows.Forms.TextBox()
        Me.butVariablenAusProgrammLesen = New System.Windows.Forms.Button()
        Me.grtProgrammBereiche = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        CType(Me.grtProgrammVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grtProgrammBereiche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grtProgrammVariable
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grtProgrammVariable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grtProgrammVariable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grtProgrammVariable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Programmvariablen, Me.Bereiche, Me.Kommentar, Me.EintraegeNullen, Me.AlleGleich})
        Me.grtProgrammVariable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grtProgrammVariable.Location = New System.Drawing.Point(0, 0)
        Me.grtProgrammVariable.Name = "grtProgrammVariable"
        Me.grtProgrammVariable.Size = New System.Drawing.Size(804, 447)
        Me.grtProgrammVariable.TabIndex = 0
        '
        'Programmvariablen
        '
        Me.Programmvariablen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Programmvariablen.DefaultCellStyle = DataGridViewCellStyle4
        Me.Programmvariablen.HeaderText = "Programmvariablen"
        Me.Programmvariablen.MinimumWidth = 100
        Me.Programmvariablen.Name = "Programmvariablen"
        '
        'Bereiche
        '
        Me.Bereiche.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bereiche.DefaultCellStyle = DataGridViewCellStyle5
        Me.Bereiche.HeaderText = "Bereiche"
        Me.Bereiche.MinimumWidth = 100
        Me.Bereiche.Name = "Bereiche"
        '
        'Kommentar
        '
        Me.Kommentar.HeaderText = "Kommentar_"
        Me.Kommentar.MinimumWidth = 100
        Me.Kommentar.Name = "Kommentar"
        '
        'EintraegeNullen
        '
        Me.EintraegeNullen.HeaderText = "EintraegeNullen_"
        Me.EintraegeNullen.MinimumWidth = 100
        Me.EintraegeNullen.Name = "EintraegeNullen"
        '
        'AlleGleich
        '
        Me.AlleGleich.HeaderText = "✔✔"
        Me.AlleGleich.MinimumWidth = 40
        Me.AlleGleich.Name = "AlleGleich"
        Me.AlleGleich.Width = 40
        '
        'but_DateiErstellen
        '
        Me.but_DateiErstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_DateiErstellen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_DateiErstellen.FlatAppearance.BorderSize = 2
        Me.but_DateiErstellen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_DateiErstellen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_DateiErstellen.Location = New System.Drawing.Point(3, 480)
        Me.but_DateiErstellen.Name = "but_DateiErstellen"
        Me.but_DateiErstellen.Size = New System.Drawing.Size(234, 47)
        Me.but_DateiErstellen.TabIndex = 1
        Me.but_DateiErstellen.Text = "Datei erstellen"
        Me.but_DateiErstellen.UseVisualStyleBackColor = True
        '
        'but_DateiImportieren
        '
        Me.but_DateiImportieren.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_DateiImportieren.FlatAppearance.BorderSize = 2
        Me.but_DateiImportieren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_DateiImportieren.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_DateiImportieren.Location = New System.Drawing.Point(3, 3)
        Me.but_DateiImportieren.Name = "but_DateiImportieren"
        Me.but_DateiImportieren.Size = New System.Drawing.Size(234, 47)
        Me.but_DateiImportieren.TabIndex = 2
        Me.but_DateiImportieren.Text = "Datei importieren"
        Me.but_DateiImportieren.UseVisualStyleBackColor = True
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Schliessen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_Schliessen.FlatAppearance.BorderSize = 2
        Me.but_Schliessen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Schliessen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Location = New System.Drawing.Point(3, 586)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(234, 47)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.UseVisualStyleBackColor = True
        '
        'but_DateiLoeschen
        '
        Me.but_DateiLoeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_DateiLoeschen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.but_DateiLoeschen.FlatAppearance.BorderSize = 2
        Me.but_DateiLoeschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_DateiLoeschen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_DateiLoeschen.Location = New System.Drawing.Point(3, 533)
        Me.but_DateiLoeschen.Name = "but_DateiLoeschen"
        Me.but_DateiLoeschen.Size = New System.Drawing.Size(234, 47)
        Me.but_DateiLoeschen.TabIndex = 4
        Me.but_DateiLoeschen.Text = "Datei löschen"
        Me.but_DateiLoeschen.UseVisualStyleBackColor = True
        '
        'but_BildZuweisen
        '
        Me.but_BildZuweisen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_BildZuweisen.FlatAppearance.BorderSize = 2
        Me.but_BildZuweisen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_BildZuweisen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_BildZuweisen.Location = New System.Drawing.Point(3, 56)
        Me.but_BildZuweisen.Name = "but_BildZuweisen"
        Me.but_BildZuweisen.Size = New System.Drawing.Size(234, 47)
        Me.but_BildZuweisen.TabIndex = 5
        Me.but_BildZuweisen.Text = "Bild zuweisen"
        Me.but_BildZuweisen.UseVisualStyleBackColor = True
        '
        'pic_Teil
        '
        Me.pic_Teil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Teil.Location = New System.Drawing.Point(3, 109)
        Me.pic_Teil.Name = "pic_Teil"
        Me.pic_Teil.Size = New System.Drawing.Size(234, 177)
        Me.pic_Teil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Teil.TabIndex = 6
        Me.pic_Teil.TabStop = False
        '
        'butVariablenInsProgramm
        '
        Me.butVariablenInsProgramm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butVariablenInsProgramm.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butVariablenInsProgramm.FlatAppearance.BorderSize = 2
        Me.butVariablenInsProgramm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butVariablenInsProgramm.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butVariablenInsProgramm.Location = New System.Drawing.Point(3, 374)
        Me.butVariablenInsProgramm.Name = "butVariablenInsProgramm"
        Me.butVariablenInsProgramm.Size = New System.Drawing.Size(234, 47)
        Me.butVariablenInsProgramm.TabIndex = 2
        Me.butVariablenInsProgramm.Text = "Variablen ins Programm schreiben"
        Me.butVariablenInsProgramm.UseVisualStyleBackColor = True
        '
        'lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden
        '
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Location = New System.Drawing.Point(8, 294)
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Name = "lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden"
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Size = New System.Drawing.Size(180, 72)
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.TabIndex = 7
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = "Suchbereich für Existierende Variablen"
        '
        'tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden
        '
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.ForeColor = System.Drawing.Color.White
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Location = New System.Drawing.Point(194, 292)
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Name = "tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden"
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Size = New System.Drawing.Size(40, 18)
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.TabIndex = 8
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'butVariablenAusProgrammLesen
        '
        Me.butVariablenAusProgrammLesen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butVariablenAusProgrammLesen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butVariablenAusProgrammLesen.FlatAppearance.BorderSize = 2
        Me.butVariablenAusProgrammLesen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butVariablenAusProgrammLesen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butVariablenAusProgrammLesen.Location = New System.Drawing.Point(3, 427)
        Me.butVariablenAusProgrammLesen.Name = "butVariablenAusProgrammLesen"
        Me.butVariablenAusProgrammLesen.Size = New System.Drawing.Size(234, 47)
        Me.butVariablenAusProgrammLesen.TabIndex = 9
        Me.butVariablenAusProgrammLesen.Text = "Variablen Aus Programm Lesen_"
        Me.butVariablenAusProgrammLesen.UseVisualStyleBackColor = True
        '
        'grtProgrammBereiche
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grtProgrammBereiche.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grtProgrammBereiche.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grtProgrammBereiche.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1})
        Me.grtProgrammBereiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grtProgrammBereiche.Location = New System.Drawing.Point(0, 0)
        Me.grtProgrammBereiche.Name = "grtProgrammBereiche"
        Me.grtProgrammBereiche.Size = New System.Drawing.Size(804, 180)
        Me.grtProgrammBereiche.TabIndex = 10
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Programmvariablen"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.HeaderText = "Kommentar_"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewCheckBoxColumn1
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.NullValue = False
        Me.DataGridViewCheckBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Bereiche"
        Me.DataGridViewCheckBoxColumn1.MinimumWidth = 50
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel1MinSize = 600
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_DateiImportieren)
        Me.SplitContainer1.Panel2.Controls.Add(Me.butVariablenInsProgramm)
        Me.SplitContainer1.Panel2.Controls.Add(Me.butVariablenAusProgrammLesen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_BildZuweisen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_DateiLoeschen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_DateiErstellen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_Schliessen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pic_Teil)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel2MinSize = 237
        Me.SplitContainer1.Size = New System.Drawing.Size(1064, 641)
        Me.SplitContainer1.SplitterDistance = 814
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 11
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.grtProgrammVariable)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.grtProgrammBereiche)
        Me.SplitContainer2.Size = New System.Drawing.Size(804, 631)
        Me.SplitContainer2.SplitterDistance = 447
        Me.SplitContainer2.TabIndex = 0
        '
        'FrmPalettenlaufKonfigurieren
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1084, 661)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(900, 700)
        Me.Name = "FrmPalettenlaufKonfigurieren"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frm_PalettenlaufKonfigurieren"
        Me.TopMost = True
        CType(Me.grtProgrammVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grtProgrammBereiche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grtProgrammVariable As DataGridView
    Friend WithEvents but_DateiErstellen As Button
    Friend WithEvents but_DateiImportieren As Button
    Friend WithEvents but_Schliessen As Button
    Friend WithEvents but_DateiLoeschen As Button
    Friend WithEvents but_BildZuweisen As Button
    Friend WithEvents pic_Teil As PictureBox
    Friend WithEvents butVariablenInsProgramm As Button
    Friend WithEvents lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden As Label
    Friend WithEvents tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden As TextBox
    Friend WithEvents butVariablenAusProgrammLesen As Button
    Friend WithEvents grtProgrammBereiche As DataGridView
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents Programmvariablen As DataGridViewTextBoxColumn
    Friend WithEvents Bereiche As DataGridViewTextBoxColumn
    Friend WithEvents Kommentar As DataGridViewTextBoxColumn
    Friend WithEvents EintraegeNullen As DataGridViewCheckBoxColumn
    Friend WithEvents AlleGleich As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
End Class
