<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplitMuster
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplitMuster))
        Me.dgvVariablenAnzahl = New System.Windows.Forms.DataGridView()
        Me.tbxVariablenAnzahl = New System.Windows.Forms.TextBox()
        Me.lblVariablenAnzahl = New System.Windows.Forms.Label()
        Me.tbxTrennzeichen = New System.Windows.Forms.TextBox()
        Me.lblTrennzeichen = New System.Windows.Forms.Label()
        Me.rbtAbschnitteNachLaengeDefinieren = New System.Windows.Forms.RadioButton()
        Me.rbtNachTrennzeichenTrennen = New System.Windows.Forms.RadioButton()
        Me.butUebernehmen = New System.Windows.Forms.Button()
        Me.taskmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.butAbbrechen = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.dgvVariablenAnzahl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvVariablenAnzahl
        '
        Me.dgvVariablenAnzahl.AllowUserToAddRows = False
        Me.dgvVariablenAnzahl.AllowUserToDeleteRows = False
        Me.dgvVariablenAnzahl.AllowUserToResizeColumns = False
        Me.dgvVariablenAnzahl.AllowUserToResizeRows = False
        Me.dgvVariablenAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVariablenAnzahl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVariablenAnzahl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVariablenAnzahl.Location = New System.Drawing.Point(10, 50)
        Me.dgvVariablenAnzahl.Name = "dgvVariablenAnzahl"
        Me.dgvVariablenAnzahl.RowHeadersVisible = False
        Me.dgvVariablenAnzahl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvVariablenAnzahl.Size = New System.Drawing.Size(386, 146)
        Me.dgvVariablenAnzahl.TabIndex = 6
        '
        'tbxVariablenAnzahl
        '
        Me.tbxVariablenAnzahl.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbxVariablenAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxVariablenAnzahl.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxVariablenAnzahl.ForeColor = System.Drawing.Color.White
        Me.tbxVariablenAnzahl.Location = New System.Drawing.Point(142, 22)
        Me.tbxVariablenAnzahl.Name = "tbxVariablenAnzahl"
        Me.tbxVariablenAnzahl.Size = New System.Drawing.Size(42, 22)
        Me.tbxVariablenAnzahl.TabIndex = 5
        '
        'lblVariablenAnzahl
        '
        Me.lblVariablenAnzahl.Location = New System.Drawing.Point(13, 27)
        Me.lblVariablenAnzahl.Name = "lblVariablenAnzahl"
        Me.lblVariablenAnzahl.Size = New System.Drawing.Size(100, 15)
        Me.lblVariablenAnzahl.TabIndex = 4
        Me.lblVariablenAnzahl.Text = "lblVariablenAnzahl"
        '
        'tbxTrennzeichen
        '
        Me.tbxTrennzeichen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbxTrennzeichen.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbxTrennzeichen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbxTrennzeichen.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbxTrennzeichen.ForeColor = System.Drawing.Color.White
        Me.tbxTrennzeichen.Location = New System.Drawing.Point(350, 22)
        Me.tbxTrennzeichen.Name = "tbxTrennzeichen"
        Me.tbxTrennzeichen.Size = New System.Drawing.Size(42, 22)
        Me.tbxTrennzeichen.TabIndex = 3
        '
        'lblTrennzeichen
        '
        Me.lblTrennzeichen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrennzeichen.Location = New System.Drawing.Point(221, 27)
        Me.lblTrennzeichen.Name = "lblTrennzeichen"
        Me.lblTrennzeichen.Size = New System.Drawing.Size(100, 15)
        Me.lblTrennzeichen.TabIndex = 2
        Me.lblTrennzeichen.Text = "lblTrennzeichen"
        '
        'rbtAbschnitteNachLaengeDefinieren
        '
        Me.rbtAbschnitteNachLaengeDefinieren.Location = New System.Drawing.Point(13, 53)
        Me.rbtAbschnitteNachLaengeDefinieren.Name = "rbtAbschnitteNachLaengeDefinieren"
        Me.rbtAbschnitteNachLaengeDefinieren.Size = New System.Drawing.Size(197, 20)
        Me.rbtAbschnitteNachLaengeDefinieren.TabIndex = 1
        Me.rbtAbschnitteNachLaengeDefinieren.Text = "rbtAbschnitteNachLaengeDefinieren"
        Me.rbtAbschnitteNachLaengeDefinieren.UseVisualStyleBackColor = True
        '
        'rbtNachTrennzeichenTrennen
        '
        Me.rbtNachTrennzeichenTrennen.Checked = True
        Me.rbtNachTrennzeichenTrennen.Location = New System.Drawing.Point(13, 22)
        Me.rbtNachTrennzeichenTrennen.Name = "rbtNachTrennzeichenTrennen"
        Me.rbtNachTrennzeichenTrennen.Size = New System.Drawing.Size(168, 20)
        Me.rbtNachTrennzeichenTrennen.TabIndex = 0
        Me.rbtNachTrennzeichenTrennen.TabStop = True
        Me.rbtNachTrennzeichenTrennen.Text = "rbtNachTrennzeichenTrennen"
        Me.rbtNachTrennzeichenTrennen.UseVisualStyleBackColor = True
        '
        'butUebernehmen
        '
        Me.butUebernehmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUebernehmen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.butUebernehmen.FlatAppearance.BorderSize = 2
        Me.butUebernehmen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butUebernehmen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUebernehmen.Location = New System.Drawing.Point(310, 222)
        Me.butUebernehmen.Name = "butUebernehmen"
        Me.butUebernehmen.Size = New System.Drawing.Size(154, 30)
        Me.butUebernehmen.TabIndex = 1
        Me.butUebernehmen.Text = "butUebernehmen"
        Me.butUebernehmen.UseVisualStyleBackColor = True
        '
        'taskmenu
        '
        Me.taskmenu.Name = "taskmenu"
        Me.taskmenu.Size = New System.Drawing.Size(61, 4)
        '
        'butAbbrechen
        '
        Me.butAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butAbbrechen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.butAbbrechen.FlatAppearance.BorderSize = 2
        Me.butAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAbbrechen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAbbrechen.Location = New System.Drawing.Point(470, 222)
        Me.butAbbrechen.Name = "butAbbrechen"
        Me.butAbbrechen.Size = New System.Drawing.Size(154, 30)
        Me.butAbbrechen.TabIndex = 7
        Me.butAbbrechen.Text = "butAbbrechen"
        Me.butAbbrechen.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbtAbschnitteNachLaengeDefinieren)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbtNachTrennzeichenTrennen)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(10, 50, 10, 10)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbxVariablenAnzahl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvVariablenAnzahl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblVariablenAnzahl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbxTrennzeichen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTrennzeichen)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(10, 50, 10, 10)
        Me.SplitContainer1.Size = New System.Drawing.Size(614, 206)
        Me.SplitContainer1.SplitterDistance = 204
        Me.SplitContainer1.TabIndex = 8
        '
        'frmSplitMuster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(634, 261)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.butAbbrechen)
        Me.Controls.Add(Me.butUebernehmen)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 250)
        Me.Name = "frmSplitMuster"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.Text = "frmSplitMuster"
        Me.TopMost = True
        CType(Me.dgvVariablenAnzahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rbtAbschnitteNachLaengeDefinieren As RadioButton
    Friend WithEvents rbtNachTrennzeichenTrennen As RadioButton
    Friend WithEvents tbxTrennzeichen As TextBox
    Friend WithEvents lblTrennzeichen As Label
    Friend WithEvents tbxVariablenAnzahl As TextBox
    Friend WithEvents lblVariablenAnzahl As Label
    Friend WithEvents dgvVariablenAnzahl As DataGridView
    Friend WithEvents taskmenu As ContextMenuStrip
    Friend WithEvents butUebernehmen As Button
    Friend WithEvents butAbbrechen As Button
    Friend WithEvents SplitContainer1 As SplitContainer
End Class
