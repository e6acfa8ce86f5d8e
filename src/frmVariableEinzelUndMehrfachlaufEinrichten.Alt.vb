Public Class frmVariableEinzelUndMehrfachlaufEinrichten

    '
    ' Schließen des Formulars
    '
    ' Die Anwendung wird durch das Menu in einem der beiden Modis ( Einfachlauf/Mehrfachlauf ) geÖffnet.
    ' Beide Modi weisen an dieser Stelle eine geringfügie Anzahl an Unterschieden in der weiterführenden Leistungsgestaltung auf.
    '
    Private Sub frm_ProgrammVariablenEingabe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            '
            ' Einfachlauf
            '
            ' Nach Schließen des Fenster "Variable einrichten" wird das Hauptformular wieder offen geschaltet.
            '
            Select Case Lauftyp
                ' In single-run mode the closing event only shows the main form and arms
                ' TimerMenuSchliessen. Saving and starting happen on its tick, after this event
                ' has returned.
                Case "Einfachlauf" : frmHaupt.Show()
                    TimerMenuSchliessen.Enabled = True

                    '
                    ' Mehrfachlauf
                    '
                    ' Nach Schließen des Fenster "Variable einrichten" wird das Hauptformular wieder offen geschaltet.
                    ' Daran anschließend folgen zwei weitere Zeilen Code, welche dafür Sorge tragen, dass nun im Hauptformular der
                    ' Verlauf den Messschrittbearbeitung und das dazugehörige Farbsystem/LEDs, welches achon der Anwender erlebt, 
                    ' wiederum vom System ausgeführt wird.
                    '
                Case "Mehrfachlauf"
                    If WerteEingegebenUndBestaetigt = True Then
                        '
                        ' Variablen und Einstellungen für spätere Ansichten und Abfragen sichern
                        '
                        Call CheckBoxenBelegung()
                        ' Left with Length - 4 cuts off a four-character ending such as ".abc", so
                        ' "Teil.abc" becomes "Teil.val". A path shorter than four characters
                        ' throws and is only logged.
                        Dim VariablenSettingSaved As String = Strings.Left(ProgrammQuelle, (ProgrammQuelle.Length - 4)) + ".val"
                        ' Each station keeps its own file: the program path loses its last four
                        ' characters and gets "_" plus EingabenFuerPlatz, so station index 2 gives
                        ' "..._2.val".
                        Dim VariablenUsedSaved As String = Strings.Left(ProgrammVerzeichnis, (ProgrammVerzeichnis.Length - 4)) + "_" &
                                                                                           APPSetting.EingabenFuerPlatz & ".val"

                        ' The file must be written before FileCopy below, which uses it as the
                        ' source.
                        LetzteEingabenSpeichern(VariablenSettingSaved)

                        Dim permissionChecker As Engine.UserAccessRights = New Engine.UserAccessRights(VariablenUsedSaved)
                        Dim permission As Boolean = permissionChecker.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, VariablenUsedSaved, "FileCopy")
                        ' Without the access right the application ends at once through End, so
                        ' the station copy is not written and no further code in this dialog runs.
                        If permission = True Then
                            FileCopy(VariablenSettingSaved, VariablenUsedSaved)
                        Else
                            End
                        End If

                    Else
                        ' No confirmation in multi-station mode means abort, and nothing is saved.
                        Programmabbruch()
                        LaufStatusFarbeEinschalten()
                    End If
            End Select
        Catch ex As Exception
            ' Errors are only logged, and the form still closes.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ' 
    ' Kommt nicht durch Button zustande
    '
    ' Dieser Sub wird eingeschaltet, um die Daten aus dem Maske
    '
    Private Sub TimerMenuSchliessen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMenuSchliessen.Tick
        Try
            ' The timer is switched off first, so saving and starting run once per closing.
            TimerMenuSchliessen.Enabled = False
            ' Only butWeiter_Click sets this flag. Closing with Abbrechen or the window box
            ' therefore always takes the abort branch.
            If WerteEingegebenUndBestaetigt = True Then
                Call CheckBoxenBelegung()
                Dim VariablenSettingSaved As String = Strings.Left(ProgrammQuelle, (ProgrammQuelle.Length - 4)) + ".val"
                LetzteEingabenSpeichern(VariablenSettingSaved)

                '
                ' Ersetzung der Variablen im PCDmis-Programm
                '
                Call VariablenImProgrammErsetzen()

                '
                ' Start des Programms Einfachlauf oder Mehrfachlauf 
                '
                ' Bei Einfachlauf wird Pfad und Programmname geÖffnet und gestartet.
                'Bei Mehrfachlauf wird mit dem Start des Messauftrags eines Palettendurchlaufs begonnen.
                '
                Select Case Lauftyp
                    Case "Einfachlauf"
                        Call LaufTypUndBarcodeStringVariableschreiben()
                    Case "Mehrfachlauf"
                        Call LaufTypUndBarcodeStringVariableschreiben()
                        Call VariableInsProgrammSchreiben()
                End Select
                Call frmHaupt.ProgrammStart()

            Else
                Call Programmabbruch()
                Call LaufStatusFarbeEinschalten()

                '
                ' Nach dem Einstellen der Variablen wird die Countdownuhr gestartet
                '
                frmHaupt.TimerSetzen(frmHaupt.TimerProgrammAngehalten, True)
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    '
    ' Click-Event durch Timer geklickt.
    '
    Private Sub TimerEventButtonClick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerEventButtonClick.Tick
        Try
            TimerEventButtonClick.Stop()

            '
            ' Anhalten, wenn das Button Click-Event durch Timer, wenn Werte vom letzten Programmstarts automatisch übernommen werden sollen
            ' und es sich um die erste Variableneingabe handelt.
            '
            If APPSetting.LetzteVariablenAutomatischUebernehmen = True Then
                If APPSetting.ErsteVariablenEingabeUebernommen = True Then
                    butWeiter.PerformClick()
                End If
                APPSetting.ErsteVariablenEingabeUebernommen = True
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub frm_ProgrammVariablenEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            frmHaupt.Hide()
            ' Reset on every load, so a confirmation from an earlier opening does not count as one
            ' for this opening.
            WerteEingegebenUndBestaetigt = False

            '
            ' Variablen-Setting-Fenster durchsichtig schalten, wenn die erste Variableneingabe bereits übernommen wurde
            '
            If APPSetting.ErsteVariablenEingabeUebernommen = True Then
                ' With the first entry already taken, the dialog stays invisible while the timer
                ' confirms it on the operator's behalf.
                Me.Opacity = 0
            End If

            '
            ' Sprache für dieses Fenster einstellen
            '
            Select Case Lauftyp
                Case "Mehrfachlauf"
                    ' EingabenFuerPlatz is a zero-based row index of dgvMessauftragMehrfachlauf,
                    ' while the title counts from one: index 0 shows "P1". The row must exist.
                    Me.Text = Languege.PalettenlaufWerteDerVariablen(10) & "      P" & CStr(APPSetting.EingabenFuerPlatz + 1) & "      " &
                        frmHaupt.dgvMessauftragMehrfachlauf.Rows(APPSetting.EingabenFuerPlatz).Cells("Pfad_Mehrfach").Value &
                        frmHaupt.dgvMessauftragMehrfachlauf.Rows(APPSetting.EingabenFuerPlatz).Cells("Programm_Mehrfach").Value

                Case Else
                    Me.Text = Languege.PalettenlaufWerteDerVariablen(10)
            End Select
            butWeiter.Text = Languege.PalettenlaufWerteDerVariablen(2)
            butAbbrechen.Text = Languege.PalettenlaufWerteDerVariablen(3)

            ' Both grids get their column names here. EintraegeDarstellen addresses the cells by
            ' those names, so these calls must come first.
            GridChkBereichFormatieren()
            GridChkVariablenFormatieren()

            '
            ' Sichtbarkeit der Variableneingabemaske sicherstellen
            '
            If APPSetting.APP_Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = CInt(APPSetting.APP_Left)
            End If

            If APPSetting.APP_Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = CInt(APPSetting.APP_Top)
            End If

            '
            ' Hauptformular ausblenden
            '
            frmHaupt.Hide()

            '
            ' Hintergrundfärbung der Gitterelemente
            '
            grt_MessauftragBereiche.BackgroundColor = Me.BackColor
            grt_MessauftragVariablen.BackgroundColor = Me.BackColor

            Select Case Lauftyp
                Case "Einfachlauf"
                    '
                    ' Startdatei feststellen, wenn Programmstart direkt im PCDmis erfolgte
                    '
                    If IsNothing(PCD_Part) = True Then
                        ' A program started directly in PCDmis has no part set yet, so the active
                        ' part program is used.
                        PCD_Part = PCD_App.ActivePartProgram
                    End If
                    VariablenUndEinstellungenEinfachlauf(PCD_Part.FullName, ProgrammQuelle)

                Case "Mehrfachlauf"
                    VariablenUndEinstellungenEinfachlauf(ProgrammVerzeichnis, ProgrammQuelle)
            End Select

            If (PalettenDeklarierteBereiche.Length > 0) Or (PalettenDeklarierteVariablen.Length > 0) Then
                Call EintraegeDarstellen()
            End If
            Me.Refresh()

            '
            ' Timer startet bestimmen der Button-Click-Events durch den Timer
            '
            TimerEventButtonClick.Start()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Public Sub GridChkBereichFormatieren()
        Dim Anzahl As Integer
        Dim grt_Tabelle As DataGridView

        Try
            ' A single empty row is shown until EintraegeDarstellen fills the grid.
            Anzahl = 1

            grt_Tabelle = grt_MessauftragBereiche
            '
            ' Nameszuweisung auch für die Script-Programmierung
            '
            grt_Tabelle.Columns(0).Name = "Bereiche"
            grt_Tabelle.Columns(1).Name = "BereicheWahl"
            '
            ' Spaltenüberschriften zuweisen
            '
            grt_Tabelle.Columns("Bereiche").HeaderText = Languege.Menu(24)
            grt_Tabelle.Columns("BereicheWahl").HeaderText = ""

            grt_Tabelle.RowCount = Anzahl

            grt_Tabelle.Rows(0).Cells("Bereiche").Value = ""
            grt_Tabelle.Rows(0).Cells("BereicheWahl").Value = False
            '
            ' Columnenbreiten zuweisen
            '
            grt_Tabelle.Columns("Bereiche").Width = grt_Tabelle.Width - 52
            grt_Tabelle.Columns("BereicheWahl").Width = 50

            grt_Tabelle.BackgroundColor = Me.BackColor

            grt_Tabelle = Nothing

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Public Sub GridChkVariablenFormatieren()
        Dim Anzahl As Integer
        Dim grt_Tabelle As DataGridView

        Try
            Anzahl = 1

            grt_Tabelle = grt_MessauftragVariablen
            '
            ' Namenszuweisung auch für die Script-Programmierung
            '
            grt_Tabelle.Columns(0).Name = "Variablen"
            grt_Tabelle.Columns(1).Name = "VariablenWerte"
            '
            ' Spaltenüberschriften zuweisen
            '
            grt_Tabelle.Columns("Variablen").HeaderText = Languege.Menu(26)
            grt_Tabelle.Columns("VariablenWerte").HeaderText = Languege.Menu(27)

            grt_Tabelle.RowCount = Anzahl

            grt_Tabelle.Rows(0).Cells("Variablen").Value = ""
            grt_Tabelle.Rows(0).Cells("VariablenWerte").Value = ""
            '
            ' Columnenbreiten zuweisen
            '
            grt_Tabelle.Width = grb_Variablen.Width - 20
            grt_Tabelle.Columns("Variablen").Width = CInt((grt_Tabelle.Width * 0.5) - 2)
            grt_Tabelle.Columns("VariablenWerte").Width = CInt((grt_Tabelle.Width * 0.5) - 2)

            grt_Tabelle.BackgroundColor = Me.BackColor

            grt_Tabelle = Nothing
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub butWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWeiter.Click
        Dim grt_Tabelle As DataGridView
        Dim ZeilenAnzahl, I As Integer
        Dim sSection As String
        Dim sPath As String

        Try
            '
            ' Werte aus den Tabellen in die Arrays übernehmen
            '
            DefinierteAnzahlDerProgramme = AnzahlProgramme

            grt_Tabelle = grt_MessauftragVariablen
            ZeilenAnzahl = grt_Tabelle.RowCount

            ' The array is rebuilt with one row and one column per grid row. Values from earlier
            ' runs are dropped.
            ReDim LaufvariablenPalettenlauf(0, (ZeilenAnzahl - 1))

            For I = 0 To ZeilenAnzahl - 1
                '
                ' Werte aus der Tabelle ins Variablenarray übernehmen
                '
                LaufvariablenPalettenlauf(0, I) = CStr(grt_Tabelle.Rows(I).Cells("VariablenWerte").Value)
                sSection = "Values"
                sPath = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                ' Values are keyed only by variable name. Equal names in different programs share
                ' one entry, and a duplicate name in the grid keeps the value of its last row.
                IniWrite(sSection, grt_Tabelle.Rows(I).Cells("Variablen").Value, grt_Tabelle.Rows(I).Cells("VariablenWerte").Value, sPath)
            Next

            grt_Tabelle = Nothing

            '
            ' Werte aus den Tabellen in die Arrays übernehmen
            '
            grt_Tabelle = grt_MessauftragBereiche
            ' RowCount - 1 is the inclusive upper bound, so every area row is written.
            ZeilenAnzahl = grt_Tabelle.RowCount - 1

            For I = 0 To ZeilenAnzahl
                sSection = "Areas"
                sPath = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                IniWrite(sSection, grt_Tabelle.Rows(I).Cells("Bereiche").Value, grt_Tabelle.Rows(I).Cells("BereicheWahl").Value, sPath)
            Next

            grt_Tabelle = Nothing

            '
            ' Ausblenden der Datenmaske
            '
            WerteEingegebenUndBestaetigt = True
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Public Sub CheckBoxenBelegung()
        Dim grt_Tabelle As DataGridView
        Dim ZeilenAnzahl, I As Integer

        Try
            grt_Tabelle = grt_MessauftragBereiche
            ZeilenAnzahl = grt_Tabelle.RowCount
            '
            ' Abfrage, in welcher Zeile die ChkBox-Spalte zur Verhinderung des Ziehens des Mauszeigers angeschaltet wurde,
            ' um den Wert weiterzugeben.
            '
            For I = 0 To ZeilenAnzahl - 1
                With CType(grt_Tabelle.Rows(I).Cells("BereicheWahl"), DataGridViewCheckBoxCell)
                    ' The array grows with the row index, so it ends with exactly one entry per
                    ' area row. With an empty grid it keeps its earlier contents.
                    ReDim Preserve AuflistungDerAuswahlDerChckBoxen(I)

                    ' The cell may hold text read from LastUsedValues.dat instead of a Boolean.
                    ' The comparison converts it.
                    Select Case .Value
                        Case True
                            AuflistungDerAuswahlDerChckBoxen(I) = 1
                        Case False
                            AuflistungDerAuswahlDerChckBoxen(I) = 0
                    End Select
                End With
            Next

            grt_Tabelle = Nothing

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbrechen.Click
        Try
            ' Closing here leaves WerteEingegebenUndBestaetigt False, so the closing event treats
            ' it as a cancel.
            Me.Close()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub EintraegeDarstellen()
        Dim grt_Tabelle As DataGridView
        Dim Anzahl As Integer
        Dim sSection As String
        Dim sRtVal As String
        Dim sKey1, sKey2, sPath As String

        Try
            Anzahl = PalettenDeklarierteBereiche.Length
            '
            ' Setzen der sichtbarkeit der Bereichstabelle (Eintragsabhängig)
            '
            If Anzahl > 0 Then
                grb_Bereiche.Visible = True
            Else
                grb_Bereiche.Visible = False
            End If

            If Not Anzahl = 0 Then
                '
                ' Anzahl der Änderungsfelder feststellen
                '
                grt_Tabelle = grt_MessauftragBereiche

                grt_Tabelle.RowCount = Anzahl
                For I = 0 To Anzahl - 1

                    grt_Tabelle.Rows(I).Cells("Bereiche").Value = PalettenDeklarierteBereiche(I)

                    ' Areas without a stored choice are added as "True", so a new area starts
                    ' enabled.
                    If GesetztBereiche.Count <= I Then
                        GesetztBereiche.Add(CStr(True))
                    End If

                    Dim g As Integer = I
                    If g <= GesetztBereiche.Count Then
                        grt_Tabelle.Rows(I).Cells("BereicheWahl").Value = CBool(GesetztBereiche(I))
                    Else
                        grt_Tabelle.Rows(I).Cells("BereicheWahl").Value = True
                    End If

                    '
                    ' Bulladeinstellung bestimmt, welche Werte (Daten aus dem Programm oder zuletzt einegegebene Werte)
                    ' angezeigt und dafür ausgewählt werden.
                    ' Zuerst wird die Einstellung abgefragt, dann wird, falls möglich, der vorige Wert in die Tabellenzeile eingetragen.
                    '
                    If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = True Then

                        sSection = "Areas"
                        sKey1 = grt_MessauftragBereiche.Rows(I).Cells("Bereiche").Value.ToString
                        sKey2 = ""
                        sPath = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                        sRtVal = IniRead(sSection, sKey1, sKey2, sPath)

                        If Not sRtVal = "" Then
                            ' The text read from the file is stored in the check cell as it is.
                            ' CheckBoxenBelegung compares it with True and False.
                            grt_MessauftragBereiche.Rows(I).Cells("BereicheWahl").Value = sRtVal
                        End If
                    End If
                Next I
                '
                ' Anpassung der Reihenhöhe der Tabelle, je nach Anzahl vorhandener Reihen des jeweiligen Tabellentypen.
                ' Wichtig: Das Design wird in anderene Projekt verwendet und so kann es sein, dass die Einstellungen im neuen
                ' Designer nicht ohne Weiteres vorhanden sind.
                '
                Try
                    If PalettenDeklarierteBereiche.Length <> 0 Then
                        grt_Tabelle.Height = grb_Bereiche.Height - 30
                    End If
                Catch ex As Exception
                End Try

                grt_Tabelle = Nothing
            End If

            '#######################################

            Anzahl = PalettenDeklarierteVariablen.Length
            '
            ' Setzen der Sichtbarkeit der Variablentabelle (eintragsabhängig)
            '
            If Anzahl > 0 Then
                grb_VariablenTabelle.Visible = True
            Else
                grb_VariablenTabelle.Visible = False
            End If


            If Not Anzahl = 0 Then
                '
                ' Anzahl der Änderungsfelder feststellen
                '
                grt_Tabelle = grt_MessauftragVariablen
                grt_Tabelle.RowCount = Anzahl

                ' With the two grid columns this loop runs only for J = 0, so GesetztVariablen is
                ' read from its first column only.
                For J = 0 To grt_Tabelle.ColumnCount - 2

                    For I = 0 To Anzahl - 1

                        grt_Tabelle.Rows(I).Cells("Variablen").Value = PalettenDeklarierteVariablen(I)
                        Select Case I

                            ' Only the first AnzahlDerVariablen rows take a stored value. Further
                            ' rows start empty.
                            Case Is <= (AnzahlDerVariablen - 1)
                                If Not IsNothing(GesetztVariablen) Then
                                    grt_Tabelle.Rows(I).Cells("VariablenWerte").Value = GesetztVariablen(I, J)
                                Else
                                    grt_Tabelle.Rows(I).Cells("VariablenWerte").Value = ""
                                End If

                            Case Else
                                grt_Tabelle.Rows(I).Cells("VariablenWerte").Value = ""
                        End Select

                        '
                        ' Bulladeinstellung bestimmt, welche Werte (Daten aus dem Programm oder zuletzt einegegebene Werte)
                        ' angezeigt und dafür ausgewählt werden.
                        ' Zuerst wird die Einstellung abgefragt, dann wird, falls möglich, der vorige Wert in die Tabellenzeile eingetragen.
                        '
                        If APPSetting.ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = True Then

                            sSection = "Values"
                            sKey1 = grt_MessauftragVariablen.Rows(I).Cells("Variablen").Value.ToString
                            sKey2 = ""
                            sPath = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"
                            sRtVal = IniRead(sSection, sKey1, sKey2, sPath)

                            If Not sRtVal = "" Then
                                grt_MessauftragVariablen.Rows(I).Cells("VariablenWerte").Value = sRtVal
                            End If
                        End If
                    Next I
                Next J
                '
                ' Anpassung der Reihenhöhe der Tabelle, je nach Anzahl vorhandener Reihen des jeweiligen Tabellentypen.
                ' Wichtig: Das Design wird in anderene Projekt verwendet und so kann es sein, dass die Einstellungen im neuen
                ' Designer nicht ohne Weiteres vorhanden sind.
                '
                Try
                    If PalettenDeklarierteVariablen.Length <> 0 Then
                        grt_Tabelle.Height = grb_Variablen.Height - 30
                    End If
                Catch ex As Exception
                End Try

                grt_Tabelle = Nothing
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
