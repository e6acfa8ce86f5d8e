<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigeKurzReport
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
        Me.grp_KurzReport = New System.Windows.Forms.GroupBox()
        Me.dgvKurzReport = New System.Windows.Forms.DataGridView()
        Me.Teilname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlOK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlOOT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnzahlKritisch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateiOK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateiOOT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.but_Schliessen = New System.Windows.Forms.Button()
        Me.grp_KurzReport.SuspendLayout()
        CType(Me.dgvKurzReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp_KurzReport
        '
        Me.grp_KurzReport.Controls.Add(Me.dgvKurzReport)
        Me.grp_KurzReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_KurzReport.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_KurzReport.ForeColor = System.Drawing.Color.White
        Me.grp_KurzReport.Location = New System.Drawing.Point(10, 10)
        Me.grp_KurzReport.Name = "grp_KurzReport"
        Me.grp_KurzReport.Size = New System.Drawing.Size(764, 256)
        Me.grp_KurzReport.TabIndex = 1
        Me.grp_KurzReport.TabStop = False
        Me.grp_KurzReport.Text = "Letzter Lauf"
        '
        'dgvKurzReport
        '
        Me.dgvKurzReport.AllowUserToAddRows = False
        Me.dgvKurzReport.AllowUserToDeleteRows = False
        Me.dgvKurzReport.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKurzReport.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvKurzReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKurzReport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Teilname, Me.AnzahlOK, Me.AnzahlOOT, Me.AnzahlKritisch, Me.DateiOK, Me.DateiOOT})
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(63, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Open Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(125, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvKurzReport.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvKurzReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKurzReport.Location = New System.Drawing.Point(3, 21)
        Me.dgvKurzReport.Name = "dgvKurzReport"
        Me.dgvKurzReport.ReadOnly = True
        Me.dgvKurzReport.RowHeadersVisible = False
        Me.dgvKurzReport.Size = New System.Drawing.Size(758, 232)
        Me.dgvKurzReport.TabIndex = 1
        '
        'Teilname
        '
        Me.Teilname.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Teilname.FillWeight = 200.0!
        Me.Teilname.HeaderText = "Name"
        Me.Teilname.Name = "Teilname"
        Me.Teilname.ReadOnly = True
        '
        'AnzahlOK
        '
        Me.AnzahlOK.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AnzahlOK.FillWeight = 50.0!
        Me.AnzahlOK.HeaderText = "OK"
        Me.AnzahlOK.Name = "AnzahlOK"
        Me.AnzahlOK.ReadOnly = True
        '
        'AnzahlOOT
        '
        Me.AnzahlOOT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AnzahlOOT.FillWeight = 50.0!
        Me.AnzahlOOT.HeaderText = "OOT"
        Me.AnzahlOOT.Name = "AnzahlOOT"
        Me.AnzahlOOT.ReadOnly = True
        '
        'AnzahlKritisch
        '
        Me.AnzahlKritisch.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AnzahlKritisch.FillWeight = 50.0!
        Me.AnzahlKritisch.HeaderText = "Kritisch"
        Me.AnzahlKritisch.Name = "AnzahlKritisch"
        Me.AnzahlKritisch.ReadOnly = True
        '
        'DateiOK
        '
        Me.DateiOK.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DateiOK.HeaderText = "Datei OK"
        Me.DateiOK.Name = "DateiOK"
        Me.DateiOK.ReadOnly = True
        '
        'DateiOOT
        '
        Me.DateiOOT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DateiOOT.HeaderText = "Datei OOT"
        Me.DateiOOT.Name = "DateiOOT"
        Me.DateiOOT.ReadOnly = True
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Schliessen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.but_Schliessen.FlatAppearance.BorderSize = 2
        Me.but_Schliessen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but_Schliessen.Font = New System.Drawing.Font("Open Sans Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Location = New System.Drawing.Point(624, 269)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 30)
        Me.but_Schliessen.TabIndex = 2
        Me.but_Schliessen.Text = "Schließen"
        Me.but_Schliessen.UseVisualStyleBackColor = True
        '
        'frmAnzeigeKurzReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.CancelButton = Me.but_Schliessen
        Me.ClientSize = New System.Drawing.Size(784, 311)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.grp_KurzReport)
        Me.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.MinimumSize = New System.Drawing.Size(500, 200)
        Me.Name = "frmAnzeigeKurzReport"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kurzbericht"
        Me.TopMost = True
        Me.grp_KurzReport.ResumeLayout(False)
        CType(Me.dgvKurzReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grp_KurzReport As System.Windows.Forms.GroupBox
    Friend WithEvents dgvKurzReport As System.Windows.Forms.DataGridView
    Friend WithEvents Teilname As DataGridViewTextBoxColumn
    Friend WithEvents AnzahlOK As DataGridViewTextBoxColumn
    Friend WithEvents AnzahlOOT As DataGridViewTextBoxColumn
    Friend WithEvents AnzahlKritisch As DataGridViewTextBoxColumn
    Friend WithEvents DateiOK As DataGridViewTextBoxColumn
    Friend WithEvents DateiOOT As DataGridViewTextBoxColumn
    Friend WithEvents but_Schliessen As Button
End Class
