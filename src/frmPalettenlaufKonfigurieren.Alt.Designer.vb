<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalettenlaufKonfigurieren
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalettenlaufKonfigurieren))
        Me.grt_ProgrammVariable = New System.Windows.Forms.DataGridView()
        Me.Programmvariablen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bereiche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.but_DateiErstellen = New System.Windows.Forms.Button()
        Me.but_DateiImportieren = New System.Windows.Forms.Button()
        Me.but_Schliessen = New System.Windows.Forms.Button()
        Me.but_DateiLoeschen = New System.Windows.Forms.Button()
        Me.but_BildZuweisen = New System.Windows.Forms.Button()
        Me.pic_Teil = New System.Windows.Forms.PictureBox()
        Me.butVariablenInsProgramm = New System.Windows.Forms.Button()
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden = New System.Windows.Forms.Label()
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden = New System.Windows.Forms.TextBox()
        CType(Me.grt_ProgrammVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grt_ProgrammVariable
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grt_ProgrammVariable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grt_ProgrammVariable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grt_ProgrammVariable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Programmvariablen, Me.Bereiche})
        Me.grt_ProgrammVariable.Location = New System.Drawing.Point(12, 12)
        Me.grt_ProgrammVariable.Name = "grt_ProgrammVariable"
        Me.grt_ProgrammVariable.Size = New System.Drawing.Size(574, 496)
        Me.grt_ProgrammVariable.TabIndex = 0
        '
        'Programmvariablen
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Programmvariablen.DefaultCellStyle = DataGridViewCellStyle2
        Me.Programmvariablen.HeaderText = "Programmvariablen"
        Me.Programmvariablen.Name = "Programmvariablen"
        '
        'Bereiche
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bereiche.DefaultCellStyle = DataGridViewCellStyle3
        Me.Bereiche.HeaderText = "Bereiche"
        Me.Bereiche.Name = "Bereiche"
        '
        'but_DateiErstellen
        '
        Me.but_DateiErstellen.Location = New System.Drawing.Point(592, 340)
        Me.but_DateiErstellen.Name = "but_DateiErstellen"
        Me.but_DateiErstellen.Size = New System.Drawing.Size(234, 41)
        Me.but_DateiErstellen.TabIndex = 1
        Me.but_DateiErstellen.Text = "Datei erstellen"
        Me.but_DateiErstellen.UseVisualStyleBackColor = True
        '
        'but_DateiImportieren
        '
        Me.but_DateiImportieren.Location = New System.Drawing.Point(592, 12)
        Me.but_DateiImportieren.Name = "but_DateiImportieren"
        Me.but_DateiImportieren.Size = New System.Drawing.Size(234, 41)
        Me.but_DateiImportieren.TabIndex = 2
        Me.but_DateiImportieren.Text = "Datei importieren"
        Me.but_DateiImportieren.UseVisualStyleBackColor = True
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Location = New System.Drawing.Point(592, 467)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(234, 41)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.UseVisualStyleBackColor = True
        '
        'but_DateiLoeschen
        '
        Me.but_DateiLoeschen.Location = New System.Drawing.Point(592, 420)
        Me.but_DateiLoeschen.Name = "but_DateiLoeschen"
        Me.but_DateiLoeschen.Size = New System.Drawing.Size(234, 41)
        Me.but_DateiLoeschen.TabIndex = 4
        Me.but_DateiLoeschen.Text = "Datei löschen"
        Me.but_DateiLoeschen.UseVisualStyleBackColor = True
        '
        'but_BildZuweisen
        '
        Me.but_BildZuweisen.Location = New System.Drawing.Point(592, 59)
        Me.but_BildZuweisen.Name = "but_BildZuweisen"
        Me.but_BildZuweisen.Size = New System.Drawing.Size(234, 41)
        Me.but_BildZuweisen.TabIndex = 5
        Me.but_BildZuweisen.Text = "Bild zuweisen"
        Me.but_BildZuweisen.UseVisualStyleBackColor = True
        '
        'pic_Teil
        '
        Me.pic_Teil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Teil.Location = New System.Drawing.Point(595, 103)
        Me.pic_Teil.Name = "pic_Teil"
        Me.pic_Teil.Size = New System.Drawing.Size(227, 154)
        Me.pic_Teil.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Teil.TabIndex = 6
        Me.pic_Teil.TabStop = False
        '
        'butVariablenInsProgramm
        '
        Me.butVariablenInsProgramm.Location = New System.Drawing.Point(592, 293)
        Me.butVariablenInsProgramm.Name = "butVariablenInsProgramm"
        Me.butVariablenInsProgramm.Size = New System.Drawing.Size(234, 41)
        Me.butVariablenInsProgramm.TabIndex = 2
        Me.butVariablenInsProgramm.Text = "Variablen ins Programm schreiben"
        Me.butVariablenInsProgramm.UseVisualStyleBackColor = True
        '
        'lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden
        '
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Location = New System.Drawing.Point(592, 262)
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Name = "lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden"
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Size = New System.Drawing.Size(184, 27)
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.TabIndex = 7
        Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = "Suchbereich für Existierende Variablen"
        '
        'tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden
        '
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Location = New System.Drawing.Point(782, 263)
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Name = "tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden"
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Size = New System.Drawing.Size(40, 20)
        Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.TabIndex = 8
        '
        'frmPalettenlaufKonfigurieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 520)
        Me.Controls.Add(Me.tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden)
        Me.Controls.Add(Me.lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden)
        Me.Controls.Add(Me.pic_Teil)
        Me.Controls.Add(Me.but_BildZuweisen)
        Me.Controls.Add(Me.but_DateiLoeschen)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.butVariablenInsProgramm)
        Me.Controls.Add(Me.but_DateiImportieren)
        Me.Controls.Add(Me.but_DateiErstellen)
        Me.Controls.Add(Me.grt_ProgrammVariable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPalettenlaufKonfigurieren"
        Me.Text = "frm_PalettenlaufKonfigurieren"
        Me.TopMost = True
        CType(Me.grt_ProgrammVariable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Teil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grt_ProgrammVariable As System.Windows.Forms.DataGridView
End Class
