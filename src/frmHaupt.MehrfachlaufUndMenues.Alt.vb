' Prepares and starts measurement runs and handles the main window's menus, either for one program
' picked in a file dialog or for the list of programs in dgvMessauftragMehrfachlauf. Both paths
' first close open parts in PCD_Parts and delete LastRunFile.dat. They then set shared state such
' as ProgrammQuelle, ProgrammVerzeichnis and WirdGemessen, and enable TimerMessAblaufStart, whose
' Tick stops the timer and calls MessungVorbereiten. In multi-run mode, each program with a .cfg
' file beside it first gets a modal variable-entry dialog, and cancelling that dialog abandons the
' whole run. The other handlers load, filter and import program lists, keep the part picture at a
' 3:2 ratio and remember the window position; every method catches all exceptions and only logs
' their stack trace.
Option Explicit On

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Math
Imports System.Threading
Imports System.Object
Imports System.Diagnostics
Imports System.Timers
Imports PCDLRN
Imports System.Type
Imports System.Action


Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region " declarations"

    ''' <summary>
    ''' Fills DateienSammlung with the files in PfadExterneWKS that match the pattern in strKuerzel;
    ''' strPfad is not read. Index 0 is always an empty placeholder, so real file names start at
    ''' index 1.
    ''' </summary>
    Private Sub DirDurchsuchen(ByVal strPfad, strKuerzel)

        Try
            DateienSammlung.Clear()
            DateienSammlung.Add("")
            ' Dir with a pattern starts a new search and returns the first match, or an empty
            ' string if nothing matches.
            Dim i As String = Dir(PfadExterneWKS & strKuerzel) ' Den Suchstring verwenden, um die erste Datei zu holen.
            ' Len of an empty string is 0, which VB treats as False, so the loop ends after the
            ' last match. Calling Dir() without arguments continues the previous search.
            Do While Len(i) ' In Schleifen ausführen, bis Len(i)
                DateienSammlung.Add(i) ' den Dateinamen in Gesamt hinzufügen. 
                i = Dir()  ' Die nächste Datei ermitteln.
            Loop
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds cbx_ListeDerExtAusrichtungen from the .aln files. Its blank first entry lines up
    ''' with the placeholder at index 0 of DateienSammlung, so combo index i matches
    ''' DateienSammlung(i).
    ''' </summary>
    Public Sub WKSlisteAktualisieren()
        Try

            Dim DateiOhneEndung As String = ""

            DirDurchsuchen("c:\windows\", "*.aln")
            With cbx_ListeDerExtAusrichtungen
                .Items.Clear()
                .Items.Add("")
                For i As Integer = 1 To DateienSammlung.Count - 1
                    ' Cuts the last four characters, the ".aln" extension, for example
                    ' "Spannung1.aln" (13 chars) becomes "Spannung1" (9 chars).
                    DateiOhneEndung = Strings.Left(DateienSammlung(i), DateienSammlung(i).Length - 4)
                    .Items.Add(DateiOhneEndung)
                Next i
                .Refresh()
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Multi-run entry point: cleans up, asks for variables per program if needed, then hands over
    ''' to MessungStarten. An exception or a cancelled dialog means MessungStarten is not reached.
    ''' </summary>
    Private Sub MehrfachlaufMessungStart()
        Try

            frmAnzeigeKurzReport.Close()
            LaufStatusFarbeEinschalten()

            ' The result file of the previous run is removed so that stale results cannot be
            ' mistaken for this run's.
            If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")

            If PCD_Parts.Count > 0 Then
                ' PCD_App is made visible only while CloseAll runs, and its earlier visibility is
                ' then restored.
                Dim BackLocState As Boolean = PCD_App.Visible
                If BackLocState = False Then
                    PCD_App.Visible = True
                End If
                PCD_Parts.CloseAll()

                ' A short pause after closing, then the configurable Zeit_ProgrammEnde wait before
                ' anything new is loaded.
                Threading.Thread.Sleep(200)
                PCD_App.Visible = BackLocState
                Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)


            End If
            With dgvMessauftragMehrfachlauf

                If APPSetting.UebergebenImMehrfachlauf = True Then

                    LesenUm = "Anlegen"
                    ' Stops at RowCount - 2, so the last grid row is left out; this matches
                    ' AnzahlProgramme = RowCount - 1 in MessungStarten.
                    For Platz As Integer = 0 To .RowCount - 2

                        'Alle lokalen Bereiche löschen
                        GesetztBereiche.Clear()
                        GesetztVariablen = Nothing

                        ' Path and program cells are joined with no separator added, so the path
                        ' cell must already end in a backslash.
                        ProgrammVerzeichnis = .Rows(Platz).Cells("Pfad_Mehrfach").Value & .Rows(Platz).Cells("Programm_Mehrfach").Value
                        ProgrammQuelle = ProgrammVerzeichnis


                        If APPSetting.MessungMitLokalerProgrammKopie = True Then
                            'Kopieren an neue Stelle , programmstart von der Kopierten Datei , FOlgeladung von neue Stelle, 
                            'Variable FOlgeladung von neue Stelle, programmstart von der Kopierten Datei

                            ProgrammKopieBereitstellen()
                        End If

                        ' The .cfg name is built from ProgrammQuelle after any local copy has been
                        ' prepared, by replacing the last four characters. For example
                        ' "C:\PP\Teil.prg" becomes "C:\PP\Teil.cfg".
                        Dim CfgDatei As String = Strings.Left(ProgrammQuelle, ProgrammQuelle.Length - 4) & ".cfg"

                        If File.Exists(CfgDatei) Then

                            ' Tells the variable dialog which grid row it is collecting values
                            ' for.
                            APPSetting.EingabenFuerPlatz = Platz
                            frmVariableEinzelUndMehrfachlaufEinrichten.ShowDialog()

                            ' If the user does not confirm, the main form is shown again and the
                            ' run is dropped without calling MessungStarten, even for rows already
                            ' handled.
                            If WerteEingegebenUndBestaetigt = False Then
                                Show()
                                Exit Sub
                            End If

                        End If

                    Next
                End If
            End With

            MessungStarten()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region

#Region " Messaufträge bearbeiten"


    ''' <summary>
    ''' Resets the first-input flag and makes the variable dialog fully opaque before each new
    ''' multi-run, so that dialog starts fresh.
    ''' </summary>
    Private Sub but_MessungStarten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_MessungStarten.Click
        Try

            APPSetting.ErsteVariablenEingabeUebernommen = False
            frmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1

            MehrfachlaufMessungStart()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Locks the areas, resets row colours and sets the run flags. The measurement itself only
    ''' begins on the next TimerMessAblaufStart tick.
    ''' </summary>
    Private Sub MessungStarten()
        Try

            BereicheVorMessungSperren()
            dgvMessauftragMehrfachlauf.DefaultCellStyle.BackColor = Color.White

            ' One less than RowCount, for the same trailing row that MehrfachlaufMessungStart
            ' skips.
            AnzahlProgramme = dgvMessauftragMehrfachlauf.RowCount - 1
            MessauftragLaeuft = True
            WirdGemessen = True

            LaufStatusFarbeEinschalten()
            TimerMessAblaufStart.Enabled = True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region


#Region " Programm starten"

    ''' <summary>
    ''' Stops the timer before calling MessungVorbereiten, so each enabling of TimerMessAblaufStart
    ''' leads to exactly one preparation.
    ''' </summary>
    Private Sub TimerMessAblaufStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMessAblaufStart.Tick
        Try

            ' If the tick arrives off the UI thread, the stop is marshalled to the form's thread;
            ' otherwise the timer is stopped directly.
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Sub() TimerMessAblaufStart.Stop()))
            Else
                TimerMessAblaufStart.Stop()
            End If

            MessungVorbereiten() 'inkl. Coding

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try


    End Sub

    Private Sub grt_Messauftrag_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMessauftragMehrfachlauf.CellClick
        Try

            MessauftragEintragFormatieren(e)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub


#End Region

#Region " MessauftragSpeichern"

    Private Sub Öffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OeffnenMenu.Click
        Try

            DefiniertenAblaufOeffnen()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernMenu.Click
        Try

            frmSpeichernMarkiert.Show()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Grid Bearbeiten"

    Private Sub Neu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeuMenu.Click
        Try

            GridEmpty()
            HauptleisteAnzeige()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ProgrammeAusOrdner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgrammeAusOrdnerMenu.Click
        Try

            ProgrammeAusOrdnerLaden()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_PPHinzu_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_PPHinzu.Click
        Try

            PPHinzufuegen()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Renumbers the remaining rows after the user deletes one.
    ''' </summary>
    Private Sub grt_Messauftrag_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvMessauftragMehrfachlauf.UserDeletedRow
        Try
            GridNummerieren()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the run-status colour; no Handles clause is attached to this method.
    ''' </summary>
    Private Sub FarbeUmschalten_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            LaufStatusFarbeEinschalten()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Importieren"

    Private Sub ImportierenMessauftrag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportierenMenu.Click
        Try
            ' The imported order is followed by LokaleVariableSpeichern, so local variables are
            ' saved after every import attempt that does not throw.
            MessauftragImportieren()
            LokaleVariableSpeichern()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

#End Region


#Region " Programm starten"

    ''' <summary>
    ''' Hides the main form while the .prg file dialog is open and shows it again afterwards,
    ''' whether the user confirms or cancels.
    ''' </summary>
    Public Sub ProgrammAuswahl()
        Try

            With MessauftragEinrichten

                .InitialDirectory = PfadPPStarten
                .Filter = Languege.SpeichernLadenMenu(3) & " (*.prg)|*.PRG|All files|*.*"
                .FileName = ""
                .Multiselect = False
                Me.Hide()
                Dim res As DialogResult = .ShowDialog()

                If res = Windows.Forms.DialogResult.OK Then
                    'Pfad aus Datei erstellen , um nächsten Dialog im neuen Startverzeichnis anzubieten
                    Dim FilesSplit() As String = Split(MessauftragEinrichten.FileName, "\")
                    ' Keeps only the folder part so the next dialog opens there. For
                    ' "C:\PP\Teil.prg" (14 chars) the last segment "Teil.prg" has 8 chars, so
                    ' Left(…, 6) gives "C:\PP\".
                    PfadPPStarten = Strings.Left(MessauftragEinrichten.FileName, Len(.FileName) - Len(FilesSplit(FilesSplit.Length - 1)))
                    ' In single-program mode both ProgrammQuelle and ProgrammVerzeichnis hold the
                    ' full file name, not only the folder.
                    ProgrammQuelle = MessauftragEinrichten.FileName   'Verzeichnis mit Dateinamen  
                    ProgrammVerzeichnis = MessauftragEinrichten.FileName
                    WirdGemessen = True
                    ' Starting is left to the timer tick, the same hand-over that MessungStarten
                    ' uses for multi-runs.
                    TimerMessAblaufStart.Enabled = True
                End If

                Show()

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Single-program start: marks the start type, does the same part and result-file cleanup as
    ''' the multi-run, then lets the user pick the program.
    ''' </summary>
    Private Sub ProgrammStarten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgrammStartenMenu.Click

        Try

            StartArt = "Manual-Filestart"

            APPSetting.ErsteVariablenEingabeUebernommen = False
            frmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1

            If PCD_Parts.Count > 0 Then

                Dim BackLocState As Boolean = PCD_App.Visible
                If BackLocState = False Then
                    PCD_App.Visible = True
                End If

                PCD_Parts.CloseAll()
                Threading.Thread.Sleep(200)
                PCD_App.Visible = BackLocState
                Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)

            End If

            frmAnzeigeKurzReport.Close()
            If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")

            ProgrammAuswahl()
            ' Runs even if the file dialog was cancelled.
            LokaleVariableSpeichern()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Größe anpassen"

    ''' <summary>
    ''' Sizes pic_Teil at a width-to-height ratio of 1.5 within the space left of the selection
    ''' button and below grb_BereicheTabelle. It chooses whichever side is the limiting one.
    ''' </summary>
    Private Sub BildZoomen()
        Try

            Dim BildPositionX As Integer = (pic_Teil.Left + pic_Teil.Width)
            Dim talsHoehe, BildHoehe As Integer

            ' Despite its name, talsHoehe is a horizontal limit: the button's left edge minus a 10
            ' px gap.
            talsHoehe = (but_Palettenprogramm_Auswahl.Left) - 10
            BildHoehe = (but_Palettenprogramm_Auswahl.Top + but_Palettenprogramm_Auswahl.Height) - (grb_BereicheTabelle.Top + grb_BereicheTabelle.Height) - 10

            ' If the free height is larger than the width-limited height, the width is the limit.
            ' Example: Left 10 and talsHoehe 600 give width 590 and height 393; with a free height
            ' of only 300, the result is height 300 and width 450.
            If BildHoehe > ((talsHoehe - pic_Teil.Left) / 1.5) Then

                pic_Teil.Width = (talsHoehe) - pic_Teil.Left
                pic_Teil.Height = pic_Teil.Width / 1.5

            Else
                pic_Teil.Height = (but_Palettenprogramm_Auswahl.Top + but_Palettenprogramm_Auswahl.Height) - (grb_BereicheTabelle.Top + grb_BereicheTabelle.Height) - 10
                pic_Teil.Width = (1.5 * pic_Teil.Height)
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Fensterpositionen speichern"

    ''' <summary>
    ''' Records the window state on every move. Position is stored only when the window is not
    ''' minimized, so a minimized window does not overwrite the last normal position.
    ''' </summary>
    Private Sub frm_Haupt_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

        Try
            ' APP_Open gates the saving, so moves while APP_Open is not True leave the stored
            ' values unchanged.
            If APPSetting.APP_Open = True Then
                APPSetting.APP_WindowState = WindowState
                If APPSetting.APP_WindowState = FormWindowState.Minimized Then
                Else
                    APPSetting.APP_Left = Left
                    APPSetting.APP_Top = Top
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Formtreiber"

    Private Sub Einstellungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenMenu.Click
        Try

            Hide()
            frmEinstellungen.Show()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub SicherheitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SicherheitMenu.Click
        Try

            Hide()
            frmPasswort.Show()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Liste laden - aktualisieren  - neu"

    Private Sub ImportListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportMenu.Click
        Try

            ' Marks the loaded list as changed before the import runs.
            GeladeneListeGeaendert = True

            GuiDateiImport()
            LokaleVariableSpeichern()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub ListeLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListeLadenMenu.Click

        Try

            'Ladevariable, damit GridReset nicht von Timer gestartet wird 
            'Ladevariable, erst nach Einlesen auf False setzen , für Timer
            ListeLadenGestartet = True
            SchaltflaecheEinzelllaufImportieren()
            'Liste kann sowohl vom Klick auf Listenimportieren Button als auch von der Form Einzelllauf kommen.
            HauptleisteAnzeige()
            ListeLadenGestartet = False

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Selects the whole filter text on click, so the next keystroke replaces it.
    ''' </summary>
    Private Sub tbx_PPFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbx_PPFilter.Click
        Try

            Dim AuswahlText As String
            AuswahlText = tbx_PPFilter.Text
            tbx_PPFilter.SelectionStart = 0
            tbx_PPFilter.SelectionLength = AuswahlText.Length

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub tbx_PPFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbx_PPFilter.TextChanged
        Try

            ' The filter is applied on TimerSetFilter's tick instead of on every keystroke, so
            ' quick typing can be handled by one reload.
            TimerSetFilter.Start()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub TimerSetFilter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSetFilter.Tick
        Try

            ' Stopping first makes each tick a one-shot application of the current text.
            TimerSetFilter.Stop()
            FilterKrit = tbx_PPFilter.Text

            ' The change flag is saved and restored around the reload, so filtering alone never
            ' changes whether the list counts as modified.
            ListeAenderungStand = GeladeneListeGeaendert
            SchaltflaecheEinzelllaufLaden()
            GeladeneListeGeaendert = ListeAenderungStand

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuMenue.Click
        Try

            EinzellprogrammListe()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
