<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSplitMuster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplitMuster))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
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
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvVariablenAnzahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvVariablenAnzahl)
        Me.GroupBox1.Controls.Add(Me.tbxVariablenAnzahl)
        Me.GroupBox1.Controls.Add(Me.lblVariablenAnzahl)
        Me.GroupBox1.Controls.Add(Me.tbxTrennzeichen)
        Me.GroupBox1.Controls.Add(Me.lblTrennzeichen)
        Me.GroupBox1.Controls.Add(Me.rbtAbschnitteNachLaengeDefinieren)
        Me.GroupBox1.Controls.Add(Me.rbtNachTrennzeichenTrennen)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(580, 263)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'dgvVariablenAnzahl
        '
        Me.dgvVariablenAnzahl.AllowUserToAddRows = False
        Me.dgvVariablenAnzahl.AllowUserToDeleteRows = False
        Me.dgvVariablenAnzahl.AllowUserToResizeColumns = False
        Me.dgvVariablenAnzahl.AllowUserToResizeRows = False
        Me.dgvVariablenAnzahl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvVariablenAnzahl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVariablenAnzahl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVariablenAnzahl.Location = New System.Drawing.Point(251, 44)
        Me.dgvVariablenAnzahl.Name = "dgvVariablenAnzahl"
        Me.dgvVariablenAnzahl.RowHeadersVisible = False
        Me.dgvVariablenAnzahl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvVariablenAnzahl.Size = New System.Drawing.Size(316, 205)
        Me.dgvVariablenAnzahl.TabIndex = 6
        '
        'tbxVariablenAnzahl
        '
        Me.tbxVariablenAnzahl.Location = New System.Drawing.Point(363, 18)
        Me.tbxVariablenAnzahl.Name = "tbxVariablenAnzahl"
        Me.tbxVariablenAnzahl.Size = New System.Drawing.Size(42, 20)
        Me.tbxVariablenAnzahl.TabIndex = 5
        '
        'lblVariablenAnzahl
        '
        Me.lblVariablenAnzahl.Location = New System.Drawing.Point(248, 21)
        Me.lblVariablenAnzahl.Name = "lblVariablenAnzahl"
        Me.lblVariablenAnzahl.Size = New System.Drawing.Size(100, 13)
        Me.lblVariablenAnzahl.TabIndex = 4
        Me.lblVariablenAnzahl.Text = "lblVariablenAnzahl"
        '
        'tbxTrennzeichen
        '
        Me.tbxTrennzeichen.Location = New System.Drawing.Point(525, 18)
        Me.tbxTrennzeichen.Name = "tbxTrennzeichen"
        Me.tbxTrennzeichen.Size = New System.Drawing.Size(42, 20)
        Me.tbxTrennzeichen.TabIndex = 3
        '
        'lblTrennzeichen
        '
        Me.lblTrennzeichen.Location = New System.Drawing.Point(419, 21)
        Me.lblTrennzeichen.Name = "lblTrennzeichen"
        Me.lblTrennzeichen.Size = New System.Drawing.Size(100, 13)
        Me.lblTrennzeichen.TabIndex = 2
        Me.lblTrennzeichen.Text = "lblTrennzeichen"
        '
        'rbtAbschnitteNachLaengeDefinieren
        '
        Me.rbtAbschnitteNachLaengeDefinieren.Location = New System.Drawing.Point(28, 59)
        Me.rbtAbschnitteNachLaengeDefinieren.Name = "rbtAbschnitteNachLaengeDefinieren"
        Me.rbtAbschnitteNachLaengeDefinieren.Size = New System.Drawing.Size(197, 17)
        Me.rbtAbschnitteNachLaengeDefinieren.TabIndex = 1
        Me.rbtAbschnitteNachLaengeDefinieren.Text = "rbtAbschnitteNachLaengeDefinieren"
        Me.rbtAbschnitteNachLaengeDefinieren.UseVisualStyleBackColor = True
        '
        'rbtNachTrennzeichenTrennen
        '
        Me.rbtNachTrennzeichenTrennen.Checked = True
        Me.rbtNachTrennzeichenTrennen.Location = New System.Drawing.Point(28, 19)
        Me.rbtNachTrennzeichenTrennen.Name = "rbtNachTrennzeichenTrennen"
        Me.rbtNachTrennzeichenTrennen.Size = New System.Drawing.Size(168, 17)
        Me.rbtNachTrennzeichenTrennen.TabIndex = 0
        Me.rbtNachTrennzeichenTrennen.TabStop = True
        Me.rbtNachTrennzeichenTrennen.Text = "rbtNachTrennzeichenTrennen"
        Me.rbtNachTrennzeichenTrennen.UseVisualStyleBackColor = True
        '
        'butUebernehmen
        '
        Me.butUebernehmen.Location = New System.Drawing.Point(598, 195)
        Me.butUebernehmen.Name = "butUebernehmen"
        Me.butUebernehmen.Size = New System.Drawing.Size(154, 33)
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
        Me.butAbbrechen.Location = New System.Drawing.Point(598, 234)
        Me.butAbbrechen.Name = "butAbbrechen"
        Me.butAbbrechen.Size = New System.Drawing.Size(154, 33)
        Me.butAbbrechen.TabIndex = 7
        Me.butAbbrechen.Text = "butAbbrechen"
        Me.butAbbrechen.UseVisualStyleBackColor = True
        '
        'frmSplitMuster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 275)
        Me.Controls.Add(Me.butAbbrechen)
        Me.Controls.Add(Me.butUebernehmen)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplitMuster"
        Me.Text = "frmSplitMuster"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvVariablenAnzahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
