<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AuflistungListen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_AuflistungListen))
        Me.grt_MessauftragEinzellAuflistung = New System.Windows.Forms.DataGridView()
        Me.Nummer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lst_Liste = New System.Windows.Forms.ListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.grt_MessauftragEinzellAuflistung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grt_MessauftragEinzellAuflistung
        '
        Me.grt_MessauftragEinzellAuflistung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grt_MessauftragEinzellAuflistung.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nummer, Me.PP, Me.PF, Me.PI, Me.WW})
        Me.grt_MessauftragEinzellAuflistung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grt_MessauftragEinzellAuflistung.Location = New System.Drawing.Point(0, 0)
        Me.grt_MessauftragEinzellAuflistung.Name = "grt_MessauftragEinzellAuflistung"
        Me.grt_MessauftragEinzellAuflistung.Size = New System.Drawing.Size(480, 347)
        Me.grt_MessauftragEinzellAuflistung.TabIndex = 0
        '
        'Nummer
        '
        Me.Nummer.HeaderText = "Nummer"
        Me.Nummer.MinimumWidth = 50
        Me.Nummer.Name = "Nummer"
        '
        'PP
        '
        Me.PP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PP.HeaderText = "PP"
        Me.PP.MinimumWidth = 50
        Me.PP.Name = "PP"
        '
        'PF
        '
        Me.PF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PF.HeaderText = "PF"
        Me.PF.MinimumWidth = 50
        Me.PF.Name = "PF"
        '
        'PI
        '
        Me.PI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PI.HeaderText = "PI"
        Me.PI.MinimumWidth = 50
        Me.PI.Name = "PI"
        '
        'WW
        '
        Me.WW.HeaderText = "Code"
        Me.WW.MinimumWidth = 50
        Me.WW.Name = "WW"
        '
        'lst_Liste
        '
        Me.lst_Liste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_Liste.FormattingEnabled = True
        Me.lst_Liste.Location = New System.Drawing.Point(0, 0)
        Me.lst_Liste.Name = "lst_Liste"
        Me.lst_Liste.Size = New System.Drawing.Size(272, 347)
        Me.lst_Liste.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grt_MessauftragEinzellAuflistung)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lst_Liste)
        Me.SplitContainer1.Size = New System.Drawing.Size(756, 347)
        Me.SplitContainer1.SplitterDistance = 480
        Me.SplitContainer1.TabIndex = 2
        '
        'frm_AuflistungListen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 367)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_AuflistungListen"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Auflistung Listen"
        CType(Me.grt_MessauftragEinzellAuflistung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grt_MessauftragEinzellAuflistung As DataGridView
    Friend WithEvents lst_Liste As ListBox
    Friend WithEvents Nummer As DataGridViewTextBoxColumn
    Friend WithEvents PP As DataGridViewTextBoxColumn
    Friend WithEvents PF As DataGridViewTextBoxColumn
    Friend WithEvents PI As DataGridViewTextBoxColumn
    Friend WithEvents WW As DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer1 As SplitContainer
End Class
