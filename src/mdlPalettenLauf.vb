Option Explicit On
Imports Engine.PCDLRN_Main
Imports System.Threading
Imports PCDLRN
Imports System.IO
Imports System.Xml
Imports PCDMIS_OI.mdlRegAustausch
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlKommentareFuerMSGBOX

Module mdlPalettenLauf

    ''' <summary>
    ''' Positions of reference commands found by AlleParameterGefunden. The plain string fields hold
    ''' 1-based command indexes as text and the *ID fields hold command IDs; any of them stays
    ''' Nothing when its command was not found. OiPartBegin and OiPartEnd bound the block written by
    ''' StrukturInsProgrammSchreiben.
    ''' </summary>
    Public Structure Zeilennummern
        Public TIPAufruf As String
        Public TIPID As String
        Public CNCModus As String
        Public WKSVorCNCMODUS As String
        Public WKSVorCNCMODUSEnde As String
        Public WKSVorCNCMODUSID As String
        Public WKSNachCNCMODUS As String
        Public WKSNachCNCMODUSID As String
        ''' <summary>
        ''' Set to True together with WKSVorCNCMODUS when an alignment start or recall lies between
        ''' the tip call and the DCC-mode command.
        ''' </summary>
        Public StartWKSIntern As Boolean
        ''' <summary>
        ''' Index of the first inserted assignment. OiPartEnd ends one command past HP, at the HA
        ''' alignment start; PalettenVariablenImProgrammErsetzen scans exactly this range.
        ''' </summary>
        Public OiPartBegin As Integer
        Public OiPartEnd As Integer
    End Structure

    ''' <summary>
    ''' Receives the return values of PutText, SetToggleString and SetExpression; nothing here reads
    ''' them afterwards.
    ''' </summary>
    Private retval As String
    ''' <summary>
    ''' Edit-window visibility as found by PalettenLaufVorbereiten before it hides the window;
    ''' PalettenprogrammStarten puts it back after a successful setup.
    ''' </summary>
    Private PPWindowVisible As Boolean
    ''' <summary>
    ''' Shared by the GOTO inserted after the tip call, the label it jumps to, and the check in
    ''' PalettenVariablenImProgrammErsetzen that finds that GOTO again by its label.
    ''' </summary>
    Private Const GotoLabel As String = "VORRICHTUNG"
    ''' <summary>
    ''' Lock flag and text color of the list row being loaded. A flag of 1 gives FarbeGesperrt; any
    ''' other value gives FarbeFrei.
    ''' </summary>
    Private Gesperrt As Integer
    Private TextFarbe As System.Drawing.Color
    ''' <summary>
    ''' Filled by AlleParameterGefunden, shifted and extended by StrukturInsProgrammSchreiben, and
    ''' read by PalettenVariablenImProgrammErsetzen.
    ''' </summary>
    Private Bezugszeilen As Zeilennummern
    ''' <summary>
    ''' Found flags parallel to PalettenDeklarierteBereiche and PalettenDeklarierteVariablen.
    ''' Variablennummer sets them and AlleVariablenGefunden checks them.
    ''' </summary>
    Private BereichGefunden() As Boolean
    Private VariableGefunden() As Boolean
    ''' <summary>
    ''' Count of grid places visited by MyMeasurePlaceRowCol up to its last return.
    ''' </summary>
    Private curPlace As Integer
    ''' <summary>
    ''' WKSExtern overwrites this with the command count taken before its additions, and
    ''' WKSInternMitVariablen later positions at index Startanzahl - 2.
    ''' </summary>
    Private Startanzahl As Integer = 1  'sollte immer 1 sein !
    ''' <summary>
    ''' Maps each group-start command ID to its SHOW_DETAILS number as found, so
    ''' StrukturInsProgrammSchreiben can restore groups that AlleParameterGefunden toggled. It is
    ''' created anew on each AlleParameterGefunden call and set to Nothing after the restore.
    ''' </summary>
    Private PcdGroups As Dictionary(Of String, Integer)


    ''' <summary>
    ''' Sets the offsets for the current run. It copies grid counts and pitches from the form into
    ''' APPSetting, starts dX/dY/dZ at the configured start offsets, and for runs other than 1 steps
    ''' on to the right grid place. Internally dX runs along the fixture-place direction, dY along
    ''' the row direction and dZ along the remaining axis.
    ''' </summary>
    Public Sub StarteinstellungenPalettenlauf()

        Try

            ' The key joins the two direction labels. For example, "Y" and "Z" give "YZ": dX takes
            ' StartOffsetY, dY takes StartOffsetZ and dZ takes the leftover StartOffsetX. A key
            ' outside the six cases leaves dX/dY/dZ as they were, and AchsenErmitteln applies the
            ' inverse mapping.
            Select Case FrmHaupt.Lbl_SpannplatzRichtung.Text & FrmHaupt.Lbl_ReihenRichtung.Text

                Case "XY"
                    dX = APPSetting.StartOffsetX
                    dY = APPSetting.StartOffsetY
                    dZ = APPSetting.StartOffsetZ


                Case "XZ"
                    dX = APPSetting.StartOffsetX
                    dY = APPSetting.StartOffsetZ
                    dZ = APPSetting.StartOffsetY


                Case "YZ"
                    dX = APPSetting.StartOffsetY
                    dY = APPSetting.StartOffsetZ
                    dZ = APPSetting.StartOffsetX

                Case "YX"
                    dX = APPSetting.StartOffsetY
                    dY = APPSetting.StartOffsetX
                    dZ = APPSetting.StartOffsetZ

                Case "ZX"
                    dX = APPSetting.StartOffsetZ
                    dY = APPSetting.StartOffsetX
                    dZ = APPSetting.StartOffsetY


                Case "ZY"
                    dX = APPSetting.StartOffsetZ
                    dY = APPSetting.StartOffsetY
                    dZ = APPSetting.StartOffsetX

            End Select

            ' CInt and CDbl throw on text that is not a number; the Catch then logs the error and
            ' the rest of the setup for this run is skipped.
            APPSetting.Anzahl_X = CInt(FrmHaupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
            APPSetting.Anzahl_Y = CInt(FrmHaupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            APPSetting.Offset_X = CDbl(FrmHaupt.tbx_SpannplatzRichtungOffset.Text)
            APPSetting.Offset_Y = CDbl(FrmHaupt.tbx_ReihenRichtungOffset.Text)

            APPSetting.AktuellerLaufPalette = CInt(FrmHaupt.tbx_AktuellerLauf.Text)

            ' Run 1 keeps the start offsets. Any other run lets PalettenDateiSchreiben step
            ' through the grid to that place, overwriting dX/dY/dZ.
            If APPSetting.AktuellerLaufPalette <> 1 Then PalettenDateiSchreiben()

            ' With an alignment configured for the pallet offset, the offsets are written into HP2
            ' and then read back from HP2's measured values. Afterwards dX/dY/dZ hold what the
            ' part program reports for that point.
            If WKSFuerPalettenVersatz <> "" Then
                VariablenInHP2Schreiben()
                ElementKoordinatenUmrechnen()
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the grid place by place in serpentine order until the place counter equals the current
    ''' run number. It leaves dX at the fixture-place offset and dY at the row offset of that place;
    ''' dZ keeps its start value.
    ''' </summary>
    Public Sub PalettenDateiSchreiben()

        Try

            Dim LRichtung As String = "Plus"
            Dim Bestückungsplätze As Integer

            Select Case FrmHaupt.Lbl_SpannplatzRichtung.Text & FrmHaupt.Lbl_ReihenRichtung.Text

                ' dX starts one pitch before the start offset because the inner loop adds a pitch
                ' before it checks the place, so place 1 lands exactly on the start offset.
                Case "XY"
                    dX = APPSetting.StartOffsetX - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetY
                    dZ = APPSetting.StartOffsetZ

                Case "XZ"
                    dX = APPSetting.StartOffsetX - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetZ
                    dZ = APPSetting.StartOffsetY

                Case "YZ"
                    dX = APPSetting.StartOffsetY - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetZ
                    dZ = APPSetting.StartOffsetX

                Case "YX"
                    dX = APPSetting.StartOffsetY - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetX
                    dZ = APPSetting.StartOffsetZ

                Case "ZX"
                    dX = APPSetting.StartOffsetZ - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetX
                    dZ = APPSetting.StartOffsetY

                Case "ZY"
                    dX = APPSetting.StartOffsetZ - APPSetting.Offset_X
                    dY = APPSetting.StartOffsetY
                    dZ = APPSetting.StartOffsetX

            End Select

            ' Example with StartOffsetX 10, StartOffsetY 0, Offset_X 5, Offset_Y 20, three places
            ' per row and run 4. Row one gives dX 10, 15 and 20 for places 1 to 3. The row change
            ' sets dY to 20, flips to Minus and adds a pitch, giving dX 25. Place 4 then subtracts
            ' a pitch to dX 20 and exits, directly above place 3.
            Bestückungsplätze = 0

            ' The outer loop counts rows (row-direction count) and the inner loop counts places
            ' per row (fixture-place count); both bounds are read again from the form text.
            For Spalte As Integer = 1 To CInt(FrmHaupt.tbx_ReihenRichtungAnzahlDerVersaetze.Text)
                For Zeile As Integer = 1 To CInt(FrmHaupt.tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)

                    Bestückungsplätze += 1

                    Select Case LRichtung
                        Case "Plus"
                            dX += APPSetting.Offset_X
                        Case "Minus"
                            dX -= APPSetting.Offset_X
                    End Select

                    ' Exit Try leaves both loops at once, keeping the offsets of the requested
                    ' place. A run number above rows times places never matches, so the loops run
                    ' out and the offsets keep the values reached after the last row change.
                    If Bestückungsplätze = CInt(FrmHaupt.tbx_AktuellerLauf.Text) Then Exit Try

                Next

                dY += APPSetting.Offset_Y

                ' The extra pitch cancels the next inner step, so the first place of a new row
                ' sits in the same column as the last place of the row before.
                Select Case LRichtung
                    Case "Plus"
                        LRichtung = "Minus"
                        dX += APPSetting.Offset_X
                    Case "Minus"
                        LRichtung = "Plus"
                        dX -= APPSetting.Offset_X
                End Select
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Scans every command and rewrites the right side of flow-control assignments whose left side
    ''' names a declared area or a declared variable. An area gets the checkbox selection at the
    ''' same index; a variable gets row 0 of LaufvariablenPalettenlauf, quoted. The scan stops early
    ''' once every declared name has been seen.
    ''' </summary>
    Public Sub VariablenImProgrammErsetzen()

        Try

            Dim Element As String = ""
            Dim ZuLaden As String = ""
            Dim Nummer As Integer = -1

            'auswahlliste erzeugen
            If Not IsNothing(PalettenDeklarierteBereiche) Then ReDim BereichGefunden(0 To PalettenDeklarierteBereiche.Length - 1)
            If Not IsNothing(PalettenDeklarierteVariablen) Then ReDim VariableGefunden(0 To PalettenDeklarierteVariablen.Length - 1)

            PCD.Cmds = PCD.Part.Commands

            For index As Integer = 1 To PCD.Cmds.Count
                PCD.Cmd = PCD.Cmds.Item(index)

                With PCD.Cmd
                    ' Only flow-control commands have a left side to read. GetLeftSideOfExpression
                    ' gives the variable name that Variablennummer compares without regard to
                    ' case.
                    If .IsFlowControl Then

                        'Derzeitige Variable Lesen
                        Element = .FlowControlCommand.GetLeftSideOfExpression()

                        'Bereich
                        If AuflistungDerAuswahlDerChckBoxen.Length > 0 Then
                            If Not IsNothing(PalettenDeklarierteBereiche) Then
                                'Nummer suchen

                                Nummer = Variablennummer(PalettenDeklarierteBereiche, Element, "Bereich")

                                If Nummer <> -1 Then

                                    'Zeile in der Datei nicht gefunden, aber Liste mit Bereichen vorhanden, also erscheint diese Zeile wahrscheinlich in der FlowCommand-Erweiterungszeile
                                    ZuLaden = CStr(AuflistungDerAuswahlDerChckBoxen(Nummer))

                                    DoIt(Element, ZuLaden)
                                End If
                            End If
                        End If

                        'Laufvariable
                        If LaufvariablenPalettenlauf.Length > 0 Then
                            If Not IsNothing(PalettenDeklarierteVariablen) Then

                                'Nummer suchen
                                Nummer = Variablennummer(PalettenDeklarierteVariablen, Element, "Variable")

                                If Nummer <> -1 Then
                                    ' Example: a value ABC becomes "ABC" in quotes, which DoIt
                                    ' then passes on unchanged because it already starts and ends
                                    ' with a quote.
                                    ZuLaden = CStr("""" & CStr(LaufvariablenPalettenlauf(0, Nummer)) & """")

                                    DoIt(Element, ZuLaden)
                                End If
                            End If
                        End If
                    End If
                End With

                ' Checked after every command. When both flag arrays are Nothing,
                ' AlleVariablenGefunden returns True and the scan ends after the first command.
                If AlleVariablenGefunden(BereichGefunden, VariableGefunden) Then Exit Sub

            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False at the first False flag in either array. A Nothing array counts as fully found
    ''' because its loop runs from 0 to -1. After a logged exception it also reaches the final
    ''' Return True.
    ''' </summary>
    Private Function AlleVariablenGefunden(ByVal BereichGefunden As System.Array, _
                                           ByVal VariableGefunden As System.Array) As Boolean

        Try
            Dim YY As Integer = 0

            For YY = 0 To If(BereichGefunden Is Nothing, -1, BereichGefunden.Length - 1)
                If BereichGefunden(YY) = False Then
                    Return False
                End If
            Next

            For YY = 0 To If(VariableGefunden Is Nothing, -1, VariableGefunden.Length - 1)
                If VariableGefunden(YY) = False Then
                    Return False
                End If
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Finds the first entry whose Name equals Variable ignoring case, so Curoffset matches
    ''' CUROFFSET. It marks that index in the flag array chosen by Typ ("Bereich" or "Variable"; any
    ''' other Typ marks nothing) and returns the index. It returns -1 when nothing matches or an
    ''' exception occurs. Elements are reached late-bound through .Name, and the flag array must
    ''' have been sized from the same declared list.
    ''' </summary>
    Private Function Variablennummer(ByVal Variablen As System.Array, ByVal Variable As String, ByVal Typ As String) As Integer

        Try

            For XX As Integer = 0 To Variablen.Length - 1
                If Variablen(XX).Name.ToString.ToUpper = Variable.ToString.ToUpper Then
                    Select Case Typ
                        Case "Bereich"
                            BereichGefunden(XX) = True
                        Case "Variable"
                            VariableGefunden(XX) = True
                    End Select
                    Return XX
                End If
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return -1 'nicht gefunden

    End Function

    ''' <summary>
    ''' Per-run update of the block written by StrukturInsProgrammSchreiben. It sets the Marked
    ''' state of the VORRICHTUNG jump, then walks commands OiPartBegin to OiPartEnd and gives each
    ''' recognised assignment its value for the current run through DoIt. It relies on Bezugszeilen
    ''' and IndexLABELCMDForPalRun still describing the loaded program.
    ''' </summary>
    Public Sub PalettenVariablenImProgrammErsetzen()

        Try

            'auswahlliste erzeugen
            If Not IsNothing(PalettenDeklarierteBereiche) Then ReDim BereichGefunden(0 To PalettenDeklarierteBereiche.Length - 1)
            If Not IsNothing(PalettenDeklarierteVariablen) Then ReDim VariableGefunden(0 To PalettenDeklarierteVariablen.Length - 1)

            Dim Element As String = ""
            Dim ZuLaden As String = ""
            Dim XX As Integer
            Dim Zeile As Integer = 0
            Dim Spalte As Integer = 0
            Dim curCmd As String = ""
            Dim StrPP As String = CStr(0)

            PCD.Cmds = PCD.Part.Commands
            Dim Nummer As Integer = -1
            PCD.Cmd = Nothing
            ' IndexLABELCMDForPalRun is the position right behind the tip call where
            ' StrukturInsProgrammSchreiben put the GOTO. The command is changed only if it is
            ' still a GOTO to VORRICHTUNG.
            PCD.Cmd = PCD.Cmds.Item(IndexLABELCMDForPalRun)
            If PCD.Cmd.Type = OBTYPE.GOTO_COMMAND Then
                If PCD.Cmd.GetText(ENUM_FIELD_TYPES.LABEL_ID, 0) = GotoLabel Then
                    ' With manual hit learning, the flag follows the first-place state: unmarked
                    ' on the first fixture place and marked on later places. Without manual hit
                    ' learning the GOTO is marked every run.
                    If LearnHitsManualyOnFirstPlace Then
                        PCD.Cmd.Marked = Not APPSetting.FirstFicturePlace
                    Else
                        PCD.Cmd.Marked = True
                    End If
                End If
            End If

            ' The range covers the area and variable assignments, the 14 fixed assignments, HP and
            ' the HA alignment start. Commands that are not flow control are passed over.
            For PartBegin As Integer = Bezugszeilen.OiPartBegin To Bezugszeilen.OiPartEnd

                PCD.Cmd = PCD.Cmds.Item(PartBegin)

                With PCD.Cmd
                    If .IsFlowControl Then

                        'Derzeitige Variable Lesen
                        Element = .FlowControlCommand.GetLeftSideOfExpression()

                        'Bereich
                        If AuflistungDerAuswahlDerChckBoxen.Length > 0 Then
                            If Not IsNothing(PalettenDeklarierteBereiche) Then
                                'Nummer suchen

                                Nummer = Variablennummer(PalettenDeklarierteBereiche, Element, "Bereich")

                                If Nummer <> -1 Then
                                    ' An index beyond the checkbox selection list falls into this
                                    ' inner Catch, and the area gets 0.
                                    Try
                                        'Zeile in der Datei nicht gefunden, aber Liste mit Bereichen vorhanden, also erscheint diese Zeile wahrscheinlich in der FlowCommand-Erweiterungszeile
                                        StrPP = CStr(AuflistungDerAuswahlDerChckBoxen(Nummer))
                                    Catch ex As Exception
                                        'keine Mehrzeilige-Erweiterung für diese Variable gefunden, dann Null einsetzen !
                                        StrPP = CStr(0)
                                    End Try

                                    DoIt(Element, StrPP)
                                End If
                            End If
                        End If

                        'Laufvariable
                        If LaufvariablenPalettenlauf.Length > 0 Then
                            If Not IsNothing(PalettenDeklarierteVariablen) Then

                                'Nummer suchen
                                Nummer = Variablennummer(PalettenDeklarierteVariablen, Element, "Variable")

                                If Nummer <> -1 Then
                                    Try
                                        'Zeile in der Datei nicht gefunden, aber Liste mit Variablen vorhanden, also erscheint diese Zeile wahrscheinlich in der FlowCommand-Erweiterungszeile
                                        StrPP = CStr(LaufvariablenPalettenlauf(APPSetting.AktuellerLaufPalette - 1, Nummer))
                                        StrPP = """" & StrPP & """"
                                    Catch ex As Exception
                                        'keine Mehrzeilige-Erweiterung für diese Variable gefunden, dann """" einsetzen !
                                        StrPP = """"""
                                    End Try

                                    DoIt(Element, StrPP)
                                End If
                            End If
                        End If

                        ' These fixed names are matched case-sensitively, unlike the declared
                        ' names above. They are the upper-case names StrukturInsProgrammSchreiben
                        ' writes.
                        Select Case Element
                            Case "VX"
                                'VX für ausgewähltes Element einsetzen
                                AchsenErmitteln()
                                ' AchsenErmitteln first maps dX/dY/dZ back onto machine axes. The
                                ' value is then rounded to two decimals, so 20.456 becomes 20.46,
                                ' and DoIt puts it in quotes.
                                StrPP = CStr(Math.Round(ImPP_dX, 2))
                                DoIt(Element, StrPP)
                            Case "VY"
                                'VY für ausgewähltes Element einsetzen
                                AchsenErmitteln()
                                StrPP = CStr(Math.Round(ImPP_dY, 2))
                                DoIt(Element, StrPP)
                            Case "VZ"
                                'VZ für ausgewähltes Element einsetzen
                                AchsenErmitteln()
                                StrPP = CStr(Math.Round(ImPP_dZ, 2))
                                DoIt(Element, StrPP)
                            Case "CURRUN"
                                'Variable für derzeitigen Lauf einsetzen
                                StrPP = CStr(APPSetting.AktuellerLaufPalette)
                                DoIt(Element, StrPP)
                            Case "PARTNUMBERINROW"
                                'Variable für Bauteil in Reihe
                                StrPP = """" & APPSetting.PartNumberInRow & """"
                                DoIt(Element, StrPP)
                            Case "CURROWNUMBER"
                                'Variable für derzeitige Reihe
                                StrPP = """" & APPSetting.CurRow & """"
                                DoIt(Element, StrPP)
                            Case "FIRSTFIXTUREPLACE"
                                StrPP = """" & APPSetting.FirstFicturePlace & """"
                                DoIt(Element, StrPP)
                            Case "LASTFIXTUREPLACE"
                                Dim Bedingung As Boolean = False
                                ' The last-place flag is True when PalletPlaces has exactly one
                                ' entry, or more entries with -1 as its second one. An empty
                                ' PalletPlaces leaves it False.
                                Select Case PalletPlaces.Count
                                    Case 1
                                        Bedingung = True
                                    Case Is > 1
                                        If PalletPlaces(1) = -1 Then Bedingung = True
                                End Select
                                Select Case Bedingung
                                    Case True
                                        StrPP = """" & "True" & """"
                                        FrmHaupt.butPause.Visible = False  'wenn es der letzte Platz ist, auch keine Pausentaste anzeigen
                                    Case Else
                                        StrPP = """" & "False" & """"
                                End Select
                                DoIt(Element, StrPP)
                                ' LASTFIXTUREPLACE is the last of the fixed assignments, so the
                                ' scan stops here and never reaches HP or HA.
                                Exit For
                        End Select

                    End If
                End With
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' True when no run after the current one, up to AnzahlProgramme, has ReleaseStatus set in
    ''' ForTestReleasedList.ini. A missing key defaults to 1 and counts as released. The result is
    ''' also True when the current run is already the last, since the loop then does not run.
    ''' </summary>
    Private Function IsLastMeasuredPart() As Boolean

        Try
            ' Runs are numbered from 1, and the loop looks only at runs after the current one.
            For index As Integer = APPSetting.AktuellerLaufPalette + 1 To AnzahlProgramme
                If CBool(IniRead("ReleaseStatus", index, CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")) Then
                    Return False
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Converts the selected grid row into a row number counted from the bottom. With 4 rows, grid
    ''' index 0 (top) gives 4 and grid index 3 gives 1. It falls back to APPSetting.CurRow when the
    ''' lookup throws, for example without a current row.
    ''' </summary>
    Public Function GetRowNumber(ByVal dgv As DataGridView) As Integer

        Try
            Dim AnzahlSpannplatz As Integer = APPSetting.SpannplatzRichtungAnzahlDerVersaetze
            Dim AnzahlReihen As Integer = APPSetting.ReihenRichtungAnzahlDerVersaetze
            Dim RowNummer As Integer = AnzahlReihen - dgv.CurrentRow.Index
            Return RowNummer
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        'dummy
        Return APPSetting.CurRow
    End Function

    ''' <summary>
    ''' Returns the 1-based part number within its row for the selected cell, following the
    ''' serpentine order of PalettenDateiSchreiben. RowNummer counts from 0 at the bottom row.
    ''' Example with 3 places and 2 rows: bottom row (index 1), column 2 gives 3; top row (index 0),
    ''' column 2 gives 1. It falls back to APPSetting.PartNumberInRow on an exception.
    ''' </summary>
    Public Function GetPartInRowRowNumber(ByVal dgv As DataGridView) As Integer

        Try
            Dim AnzahlSpannplatz As Integer = APPSetting.SpannplatzRichtungAnzahlDerVersaetze
            Dim AnzahlReihen As Integer = APPSetting.ReihenRichtungAnzahlDerVersaetze
            Dim RowNummer As Integer = AnzahlReihen - dgv.CurrentRow.Index - 1
            Dim CNummer As Integer = dgv.CurrentCell.ColumnIndex
            ' Even RowNummer values (the bottom row and every second row above it) number their
            ' columns left to right; odd ones number them right to left.
            Select Case CBool(RowNummer Mod 2 = 0)
                Case True : Return CNummer + 1
                Case Else : Return (AnzahlSpannplatz - CNummer)
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        'dummy
        Return APPSetting.PartNumberInRow

    End Function

    ''' <summary>
    ''' Undoes the axis reordering of StarteinstellungenPalettenlauf, putting each internal offset
    ''' back on its machine axis in ImPP_dX/dY/dZ. Example for "ZX": dX (fixture-place direction)
    ''' goes to ImPP_dZ, dY (row direction) to ImPP_dX, and dZ to ImPP_dY. A key outside the six
    ''' cases leaves the ImPP values unchanged.
    ''' </summary>
    Private Sub AchsenErmitteln()

        Try

            'X-Achse ermittlen
            Select Case FrmHaupt.Lbl_SpannplatzRichtung.Text & FrmHaupt.Lbl_ReihenRichtung.Text

                Case "XY"
                    ImPP_dX = dX
                    ImPP_dY = dY
                    ImPP_dZ = dZ

                Case "XZ"
                    ImPP_dX = dX
                    ImPP_dZ = dY
                    ImPP_dY = dZ

                Case "YZ"
                    ImPP_dY = dX
                    ImPP_dZ = dY
                    ImPP_dX = dZ

                Case "YX"
                    ImPP_dY = dX
                    ImPP_dX = dY
                    ImPP_dZ = dZ

                Case "ZX"
                    ImPP_dZ = dX
                    ImPP_dX = dY
                    ImPP_dY = dZ

                Case "ZY"
                    ImPP_dZ = dX
                    ImPP_dY = dY
                    ImPP_dX = dZ
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the right side of the assignment held in PCD.Cmd, so the caller must already have made
    ''' the target command current. A value already enclosed in double quotes is used as is;
    ''' anything else is wrapped, so 5 becomes "5" and an empty string becomes a pair of quotes.
    ''' </summary>
    Public Sub DoIt(ByVal GesuchteVariable As String, ByVal ErsetzeDurch As String)
        Try
            ' Setzen der Wert welcher zurück gesetzt werden soll
            Select Case Left(ErsetzeDurch, 1) = """" And Right(ErsetzeDurch, 1) = """"
                Case True
                    PCD.Cmd.FlowControlCommand.SetRightSideOfAssignment(ErsetzeDurch)
                Case False
                    PCD.Cmd.FlowControlCommand.SetRightSideOfAssignment("""" & ErsetzeDurch & """")
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Grid cell of a fixture place, given as 0-based row and column indexes of the pallet picture
    ''' grid.
    ''' </summary>
    Public Structure RowCol
        Public Col As Integer
        Public Row As Integer
    End Structure

    ''' <summary>
    ''' Maps a 1-based place number to its grid cell, using RowCount and ColumnCount from
    ''' ForTestReleasedList.ini (1 each by default). Places start in the bottom row at column 0 and
    ''' snake upward. With 2 rows and 3 columns, places 1 to 3 are row 1, columns 0, 1, 2, and
    ''' places 4 to 6 are row 0, columns 2, 1, 0. A place outside 1 to rows times columns, or an
    ''' exception, ends without Return and yields the default RowCol (row 0, column 0).
    ''' </summary>
    Private Function MyMeasurePlaceRowCol(ByVal PlaceNumber As Integer) As RowCol

        'in this sub there must be the information
        ' wich Row and wich colonne must be use for #num# in pallet run

        Try
            Dim BC As New RowCol
            curPlace = 0
            ' The grid size comes from the ini file here, not from the form text boxes that
            ' PalettenDateiSchreiben reads.
            Dim RowCount As Integer = CInt(IniRead("Settings", "RowCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
            Dim ColCount As Integer = CInt(IniRead("Settings", "ColumnCount", CStr(1), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

            Dim ColDir As String = "Plus"
            Dim curCol As Integer = -1
            Dim curRow As Integer = RowCount - 1

            For LooppyRow As Integer = RowCount - 1 To 0 Step -1
                For LooppyCol As Integer = 0 To ColCount - 1
                    curPlace += 1
                    Select Case ColDir
                        Case "Plus" : curCol += 1
                        Case "Minus" : curCol -= 1
                    End Select
                    If PlaceNumber = curPlace Then
                        BC.Row = curRow
                        BC.Col = curCol
                        Return BC
                    End If
                Next
                curRow -= 1
                Select Case ColDir
                    Case "Plus"
                        ColDir = "Minus"
                        ' Setting curCol one step past the edge lets the first step of the next
                        ' row land on the edge column.
                        curCol = ColCount
                    Case "Minus"
                        ColDir = "Plus"
                        curCol = -1
                End Select
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function

    ''' <summary>
    ''' Reads the reset flag for the current run and finds the run's cell in the pallet picture
    ''' grid. If the cell holds a bitmap and the flag is set, it puts the CMM-in-action picture into
    ''' that cell and selects it. Unless an exception intervenes, it ends by pointing
    ''' ProgrammVerzeichnis at the program copy PPcopie.
    ''' </summary>
    Public Sub AktuellesProgrammUndFreigabeLesenPalettenlauf(ByVal dgv As DataGridView)

        Try

            'get reset Line for Pallet run
            APPSetting.FicturePlaceResetPalettenlauf = CBool(mdlRegAustausch.IniRead("ReleaseStatus", CStr(APPSetting.AktuellerLaufPalette), CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

            Dim BC As RowCol = MyMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)

            ' The ini-based row and column need not fit the grid view, so both are checked before
            ' the cell is read.
            If (dgv.RowCount - 1 >= BC.Row) And (dgv.ColumnCount - 1 >= BC.Col) Then
                ' CType throws if the cell value is not a Bitmap; the Catch then logs the error,
                ' and ProgrammVerzeichnis is not reassigned.
                FixturePicturePalettenlauf = CType(dgv.Rows(BC.Row).Cells(BC.Col).Value, Bitmap)
                If Not IsNothing(FixturePicturePalettenlauf) Then
                    dgv.Refresh()
                    If APPSetting.FicturePlaceResetPalettenlauf Then
                        Dim ImPath As String = APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\CMM_In_Action.png"
                        Dim RememberPic As Boolean = mdlFunktionenBerechnungen.ShowImageFromFile(dgv, BC.Col, BC.Row, ImPath)
                        dgv.CurrentCell = dgv.Item(BC.Col, BC.Row)
                        dgv.Refresh()
                    End If
                End If
            End If
            ProgrammVerzeichnis = PPcopie
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the constructed offset point HP2, with zero offsets and zero user-defined theoretical
    ''' values, by inserting after index Count - 1, just ahead of the last command.
    ''' VariablenInHP2Schreiben and ElementKoordinatenUmrechnen later find the point by its ID HP2.
    ''' </summary>
    Private Sub PunktSchreiben()

        Try
            PCD.Cmd = PCD.Cmds.Item(PCD.Cmds.Count - 1)

            'Punkt HP2 einfügen, welcher wiederum auf den Punkt HP zeigt
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.CONST_OFF_POINT, True)  'Constructed Point
            PCD.Cmd.PutText("HP2", ENUM_FIELD_TYPES.ID)
            PCD.Cmd.PutText("", ENUM_FIELD_TYPES.REF_ID)

            PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.COORD_TYPE)

            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 1)
            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 2)
            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 3)
            PCD.Cmd.PutText(CStr(1), ENUM_FIELD_TYPES.USER_DEFINED_THEOS, 0)
            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.THEO_X, 0)
            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.THEO_Y, 0)
            PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.THEO_Z, 0)
            PCD.Cmd.ReDraw()


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a recall of the alignment curWKS ahead of the last command, followed by three marked
    ''' assignments that set CUROFFSETX, CUROFFSETY and CUROFFSETZ to HP2.X, HP2.Y and HP2.Z.
    ''' Afterwards it parks the insertion point at index Startanzahl - 2 and finally moves it to the
    ''' end of the program.
    ''' </summary>
    Private Sub WKSInternMitVariablen(ByVal curWKS As String)

        Try
            PCD.Cmd = PCD.Cmds.Item(PCD.Cmds.Count - 1)

            'WKS vom File einfügen
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.RECALL_ALIGN, True)

            Dim InputVar As String = CStr(PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.INTERNAL_EXTERNAL))

            InputVar = CStr(PCD.Cmd.PutText(curWKS, ENUM_FIELD_TYPES.REF_ID))

            Dim CurVar As String = ""
            Dim VarInhalt As String = ""

            ' Each pass adds one assignment copying one coordinate of HP2 into its CUROFFSET
            ' variable.
            For index As Integer = 1 To 3
                PCD.Cmd = PCD.Cmds.Add(OBTYPE.ASSIGNMENT, True)
                PCD.Cmd.Marked = True    'Kommentarzeile markieren
                Select Case index
                    Case 1 : CurVar = "CUROFFSETX" : VarInhalt = "HP2.X"
                    Case 2 : CurVar = "CUROFFSETY" : VarInhalt = "HP2.Y"
                    Case 3 : CurVar = "CUROFFSETZ" : VarInhalt = "HP2.Z"
                End Select
                InputVar = CStr(PCD.Cmd.SetExpression(CurVar, ENUM_FIELD_TYPES.DEST_EXPR))
                InputVar = CStr(PCD.Cmd.SetExpression(VarInhalt, ENUM_FIELD_TYPES.SRC_EXPR))
            Next

            PCD.Cmd.ReDraw()


            ' Startanzahl was set by WKSExtern to the command count before its additions, so
            ' WKSExtern must run before this routine.
            PCD.Cmd = PCD.Cmds.Item(Startanzahl - 2)

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            If FrmHaupt.InvokeRequired Then
                FrmHaupt.Invoke(Sub() Sleep(500)) ' try to fix thread errors
            Else
                Sleep(500)
            End If

            ' Leaves the insertion point at the end, so later additions go after everything
            ' inserted so far.
            PCD.Cmd = PCD.Cmds.LastCommand
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Writes dX/dY/dZ into the three offsets and the measured X/Y/Z of the point HP2. The values
    ''' are in the internal axis order of StarteinstellungenPalettenlauf, not passed through
    ''' AchsenErmitteln.
    ''' </summary>
    Private Sub VariablenInHP2Schreiben()
        'Koordinaten aus den Variabeln umrechnen und im Punkt HP speichern
        Try
            PCD.Cmds = PCD.Part.Commands
            ' HP2 is looked up by ID. Nothing is changed unless the command found is a constructed
            ' offset point whose ID reads HP2 in upper case.
            PCD.Cmd = PCD.Cmds.Item("HP2")
            With PCD.Cmd
                Select Case .Type
                    Case OBTYPE.CONST_OFF_POINT
                        Dim PuktName As String = .ID.ToString.ToUpper
                        Select Case PuktName
                            Case "HP2"


                                'Neue umgerechnete Koordinaten für den Punkt HP in den CAD-Winkelten eintragen


                                PCD.Cmd.PutText(CStr(dX), ENUM_FIELD_TYPES.F_OFFSET, 1)
                                PCD.Cmd.PutText(CStr(dY), ENUM_FIELD_TYPES.F_OFFSET, 2)
                                PCD.Cmd.PutText(CStr(dZ), ENUM_FIELD_TYPES.F_OFFSET, 3)

                                ' The measured values get the same numbers as the offsets, and
                                ' ElementKoordinatenUmrechnen reads them back.
                                PCD.Cmd.PutText(CStr(dX), ENUM_FIELD_TYPES.MEAS_X, 0)
                                PCD.Cmd.PutText(CStr(dY), ENUM_FIELD_TYPES.MEAS_Y, 0)
                                PCD.Cmd.PutText(CStr(dZ), ENUM_FIELD_TYPES.MEAS_Z, 0)

                                PCD.Cmd.ReDraw()
                        End Select
                End Select
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Reads HP2's measured X/Y/Z back into dX/dY/dZ, so after VariablenInHP2Schreiben they hold
    ''' the values the part program reports for the point. The insertion point is moved to the end
    ''' of the program first.
    ''' </summary>
    Private Sub ElementKoordinatenUmrechnen()

        'Neue Kipper- oder Drehtischkoordinaten für HP2 ermitteln
        'Diese werden dann bei der Elementdefininition eingesetzt
        Try
            PCD.Cmd = PCD.Cmds.LastCommand
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            PCD.Cmd = PCD.Cmds.Item("HP2")
            With PCD.Cmd
                Select Case .Type
                    Case OBTYPE.CONST_OFF_POINT
                        Dim PuktName As String = .ID.ToString.ToUpper
                        Select Case PuktName
                            Case "HP2"
                                ' CDbl converts the field text; text that is not a number throws
                                ' and ends in the Catch, leaving the remaining offsets as they
                                ' were.
                                dX = CDbl(.GetText(ENUM_FIELD_TYPES.MEAS_X, 0))
                                dY = CDbl(.GetText(ENUM_FIELD_TYPES.MEAS_Y, 0))
                                dZ = CDbl(.GetText(ENUM_FIELD_TYPES.MEAS_Z, 0))
                        End Select
                End Select
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the label OIOFFSETWERTE. Ahead of it, it adds a GOTO to that label and a recall of
    ''' the alignment WKSFuerPalettenVersatz from the file WKSFileFuerPalettenVersatz. With the adds
    ''' landing in order, the GOTO jumps over the recall to the label.
    ''' </summary>
    Private Sub WKSExtern()

        Try
            ' Taken before anything is added; WKSInternMitVariablen uses it as a position.
            Startanzahl = PCD.Cmds.Count

            PCD.Cmd = PCD.Cmds.LastCommand
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            PCD.Cmd = PCD.Cmds.Add(OBTYPE.LABEL_CMD, True)   'Labelname einfügen
            PCD.Cmd.Marked = True    'Kommentarzeile markieren
            Dim InputVar As String = CStr(PCD.Cmd.PutText("OIOFFSETWERTE", ENUM_FIELD_TYPES.ID))

            ' The label is now last, so index Count - 1 is the command before it, and the
            ' following adds go in ahead of the label.
            PCD.Cmd = PCD.Cmds.Item(PCD.Cmds.Count - 1)
            'WKS vom File einfügen
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.GOTO_COMMAND, True)   'Labelname einfügen
            PCD.Cmd.Marked = True    'Kommentarzeile markieren
            InputVar = CStr(PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.MODE_TYPE))
            InputVar = CStr(PCD.Cmd.PutText("OIOFFSETWERTE", ENUM_FIELD_TYPES.LABEL_ID))

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.RECALL_ALIGN, True)

            InputVar = CStr(PCD.Cmd.SetToggleString(2, ENUM_FIELD_TYPES.INTERNAL_EXTERNAL))
            InputVar = CStr(PCD.Cmd.PutText(WKSFuerPalettenVersatz.ToLower, ENUM_FIELD_TYPES.REF_ID))
            ' The file field has the form FILE:name, with the file part in upper case and the
            ' alignment name in lower case, as the REF_ID above.
            InputVar = CStr(PCD.Cmd.PutText(WKSFileFuerPalettenVersatz.ToUpper & ":" & WKSFuerPalettenVersatz.ToLower, ENUM_FIELD_TYPES.FILE_NAME))

            PCD.Cmd.ReDraw()


            PCD.Cmd = PCD.Cmds.Item(PCD.Cmds.Count - 2)

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            If FrmHaupt.InvokeRequired Then
                FrmHaupt.Invoke(Sub() Sleep(500)) ' try to fix thread errors
            Else
                Sleep(500)
            End If

            PCD.Cmd = PCD.Cmds.LastCommand
            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each existing file next to itself with an underscore before the extension, so
    ''' Teil.PRG becomes Teil_.PRG, overwriting an older copy. Files that do not exist are skipped
    ''' and do not fail the call. It returns False only when a copy is missing afterwards or an
    ''' exception occurs, and True for an empty list.
    ''' </summary>
    Public Function CopyExists(ByVal list As List(Of String)) As Boolean

        Try
            For Each Datei As String In list
                If File.Exists(Datei) Then
                    Dim CopyName As String = Path.Combine(Path.GetDirectoryName(Datei), Path.GetFileNameWithoutExtension(Datei) & "_" & Path.GetExtension(Datei))
                    FileIO.FileSystem.CopyFile(Datei, CopyName, True)
                    If Not File.Exists(CopyName) Then Return False
                End If
            Next
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Starts the pallet run for the selected program. Only on the starting fixture place does it
    ''' copy the program and its side files, load the copy and write the pallet structure into it.
    ''' It returns True only when that preparation succeeds; runs other than StartSpannplatz and
    ''' selections of three characters or fewer return False. MRNotFound is set when rights, copying
    ''' or loading fail.
    ''' </summary>
    Public Function PalettenprogrammStarten() As Boolean

        Try
            ' OiPartEnd is cleared on each call; only the preparation path below sets it again.
            Bezugszeilen.OiPartEnd = Nothing
            Auswahl = FrmHaupt.lbl_AusgewaehltesProgramm.Text

            If Auswahl.Length > 3 Then


                '----- Vorbereitungen für eigenständigen Veriosuswitch

                If APPSetting.AktuellerLaufPalette = StartSpannplatz Then

                    ' After ProgrammKopieBereitstellen, the selection is taken from whatever
                    ' ProgrammVerzeichnis then holds.
                    If APPSetting.MessungMitLokalerProgrammKopie Then
                        ProgrammVerzeichnis = Auswahl
                        FrmHaupt.ProgrammKopieBereitstellen()
                        Auswahl = ProgrammVerzeichnis
                    End If

                    ' Example: Teil.PRG gives filenameA Teil, the program copy Teil_.PRG and the
                    ' mini-routine copy Teil_.MiniRoutines.xml, which are the same names
                    ' CopyExists produces.
                    Dim filenameA As String = Path.Combine(Path.GetDirectoryName(Auswahl), Path.GetFileNameWithoutExtension(Auswahl))

                    PPcopie = filenameA & "_.PRG"

                    Dim MRK As String = filenameA & ".MiniRoutines.xml"
                    Dim MRcopy As String = filenameA & "_.MiniRoutines.xml"

                    ' copy pProgram
                    Dim UserAccess As New Engine.UserAccessRights(PPcopie)
                    ' Copying happens only with FileCopy rights for the copy's directory;
                    ' otherwise MRNotFound is set and False returned.
                    Dim UserRightsExists As Boolean = UserAccess.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, PPcopie, "FileCopy")

                    If File.Exists(Auswahl) Then

                        If UserRightsExists Then

                            ' The program and its .P2X, .CAD, .cfg, .val and .ce_cfg side files
                            ' are all copied with the same underscore naming.
                            Dim CopieListe As New List(Of String) From {Auswahl, _
                                                                           Path.ChangeExtension(Auswahl, ".P2X"),
                                                                           Path.ChangeExtension(Auswahl, ".CAD"),
                                                                           Path.ChangeExtension(Auswahl, ".cfg"),
                                                                           Path.ChangeExtension(Auswahl, ".val"),
                                                                           Path.ChangeExtension(Auswahl, ".ce_cfg")}

                            If Not CopyExists(CopieListe) Then
                                MRNotFound = True
                                Return False
                            Else
                                ' From here on the copy is the program that gets loaded and
                                ' changed, not the selected file.
                                ProgrammVerzeichnis = PPcopie
                            End If


                            ' A missing mini-routines file is not an error; it is copied only when
                            ' present.
                            If Not File.Exists(MRK) Then
                                MRK = Path.Combine(Path.GetDirectoryName(Auswahl), Path.GetFileNameWithoutExtension(Auswahl) & ".MiniRoutines.xml")
                                If File.Exists(MRK) Then File.Copy(MRK, MRcopy, True)
                            ElseIf File.Exists(MRK) Then
                                File.Copy(MRK, MRcopy, True)
                            End If
                        Else
                            MRNotFound = True
                            Return False
                        End If

                        PPcopie = filenameA & "_.PRG"

                        ' When preparation fails for any reason other than WrongSchema, the
                        ' missing-parameter message is shown.
                        If Not PalettenLaufVorbereiten() Then
                            If Not WrongSchema Then
                                InfoParameterFehlen()
                            End If
                            Return False
                        Else
                            PCD.Part.EditWindow.Visible = PPWindowVisible
                            Return True
                        End If
                    Else
                        InfoProgrammNichtGefunden(Auswahl)
                        Return False
                    End If
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        Finally
            ' FrmWarten?. yields Nothing when the form is Nothing, and If treats that as False, so
            ' the wait form is closed only when it exists and has a handle.
            If FrmWarten?.IsHandleCreated Then FrmWarten.Close()

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Loads ProgrammVerzeichnis, waits Zeit_ProgrammStart milliseconds and runs the add-ons
    ''' configured for after opening. It then hides the edit window, switches it to command mode,
    ''' locates the reference commands and writes the pallet structure. It returns False when
    ''' loading fails (after ResetJob) or when the reference commands are missing.
    ''' </summary>
    Public Function PalettenLaufVorbereiten() As Boolean

        Try

            PCD.Part = Nothing
            ' On the path from PalettenprogrammStarten, ProgrammVerzeichnis points at the copy by
            ' this time.
            If Not FrmHaupt.LoadRoutine(ProgrammVerzeichnis, False) Then
                MRNotFound = True
                ResetJob()
                Return False
            End If

            Thread.Sleep(APPSetting.Zeit_ProgrammStart)

            RunAddOns(APPSetting.UseAddOns.UseAddOnAfterPartProgramWasOpen.Use,
                      APPSetting.UseAddOns.UseAddOnAfterPartProgramWasOpen.ListOfUsedMethod,
                      Languege.KommentareFuerMSGBOX(102), "After Part Program Was Open")

            PCD.Part = PCD.App.ActivePartProgram

            ' The visibility is saved so PalettenprogrammStarten can restore it once the structure
            ' has been written with the window hidden.
            PPWindowVisible = PCD.Part.EditWindow.Visible
            PCD.Part.EditWindow.Visible = False

            PCD.Cmds = PCD.Part.Commands
            PCD.Part.EditWindow.CommandMode()

            Select Case AlleParameterGefunden()
                Case False
                    Return False
                Case True
                    ' Bezugszeilen is a Structure, so APPSetting receives a copy. That copy holds
                    ' the positions before StrukturInsProgrammSchreiben shifts CNCModus and sets
                    ' OiPartBegin/OiPartEnd.
                    APPSetting.Bezugszeilen = Nothing
                    APPSetting.Bezugszeilen = Bezugszeilen
                    StrukturInsProgrammSchreiben()
                    Return True
            End Select

            'Nachfolgender Punkt des Ablaufs kann erst erfolgen, wenn das Programm vom Bildschirm verschwunden ist
            Exit Function


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Searches the loaded program for the reference commands the pallet structure is built around:
    ''' the first active-tip command, the first DCC-mode command (MODE_TYPE 1) after it, the nearest
    ''' alignment start or recall before that, and the first alignment start after it. It returns
    ''' True only when the tip call and the alignment before DCC mode were found, and it records
    ''' their IDs. Group starts met on the way with SHOW_DETAILS 1 are toggled to 2, and their
    ''' original number is kept in PcdGroups.
    ''' </summary>
    Private Function AlleParameterGefunden() As Boolean
        Dim methodName As String = "AlleParameterGefunden"
        Try

            ' Clearing the Structure sets every string field to Nothing, StartWKSIntern to False
            ' and both bounds to 0, so results from an earlier program cannot carry over.
            Bezugszeilen = Nothing
            Dim cVersatz As Integer = 0
            PcdGroups = New Dictionary(Of String, Integer)

            ' Hier wird zuerst nach TIP aufruf 2 maskiert und danach einen Pos. zurück wird gesucht 
            For index As Integer = 1 To PCD.Cmds.Count
                PCD.Cmd = PCD.Cmds.Item(index)
                Select Case PCD.Cmd.Type
                    Case OBTYPE.SET_ACTIVE_TIP
                        If Bezugszeilen.TIPAufruf Is Nothing Then
                            Bezugszeilen.TIPAufruf = index.ToString
                            If DebugMode Then WriteLogFile("{80} " & methodName & ": Pos TIPAufruf = " & Bezugszeilen.TIPAufruf)
                            ' Walks back from the tip call only to the nearest group start at or
                            ' before it, then stops.
                            For i As Integer = index To 1 Step -1
                                PCD.Cmd = PCD.Cmds.Item(i)
                                If PCD.Cmd.Type = OBTYPE.EW_GROUP_START Then
                                    ' Dictionary.Add throws on a repeated group ID; the Catch then
                                    ' logs the error and returns False.
                                    PcdGroups.Add(PCD.Cmd.ID, PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.SHOW_DETAILS))
                                    If PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.SHOW_DETAILS) = 1 Then retval = CStr(PCD.Cmd.SetToggleString(2, ENUM_FIELD_TYPES.SHOW_DETAILS))
                                    If DebugMode Then WriteLogFile("{81} " & methodName & ": Group = " & PcdGroups.Keys(PcdGroups.Count - 1) & " " & CStr(PcdGroups.Values(PcdGroups.Count - 1)))
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                End Select
            Next
            PCD.Cmd.ReDraw()

            'hier werden alle weiteren Hits gesucht (alle bis auf első)
            If Not Bezugszeilen.TIPAufruf Is Nothing Then
                Dim Algn As Boolean = False
                ' From the tip call on, every group start up to the DCC-mode command is recorded.
                ' If no such command follows, CNCModus stays Nothing and the next check returns
                ' False.
                For index As Integer = CInt(Bezugszeilen.TIPAufruf) To PCD.Cmds.Count
                    PCD.Cmd = PCD.Cmds.Item(index)
                    Select Case PCD.Cmd.Type
                        Case OBTYPE.EW_GROUP_START
                            PcdGroups.Add(PCD.Cmd.ID, PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.SHOW_DETAILS))
                            If PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.SHOW_DETAILS) = 1 Then retval = CStr(PCD.Cmd.SetToggleString(2, ENUM_FIELD_TYPES.SHOW_DETAILS))
                            If DebugMode Then WriteLogFile("{82} " & methodName & ": Group = " & PcdGroups.Keys(PcdGroups.Count - 1) & " " & CStr(PcdGroups.Values(PcdGroups.Count - 1)))
                        Case OBTYPE.MAN_DCC_MODE
                            Select Case PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.MODE_TYPE)
                                Case 1
                                    Bezugszeilen.CNCModus = index.ToString
                                    If DebugMode Then WriteLogFile("{83} " & methodName & ": Pos CNCModus = " & Bezugszeilen.CNCModus)
                                    Exit For
                            End Select
                    End Select
                Next
            Else
                Return False
            End If

            If Not Bezugszeilen.CNCModus Is Nothing AndAlso Not Bezugszeilen.TIPAufruf Is Nothing Then
                ' Walks back from DCC mode toward the tip call. Each END_ALIGN overwrites the end
                ' position, so the one nearest the start is kept. The first START_ALIGN ends the
                ' walk, and a RECALL_ALIGN counts as start and end at once. If none lies in
                ' between, WKSVorCNCMODUS stays Nothing.
                For index As Integer = CInt(Bezugszeilen.CNCModus) To CInt(Bezugszeilen.TIPAufruf) Step -1
                    PCD.Cmd = PCD.Cmds.Item(index)
                    Select Case PCD.Cmd.Type
                        Case OBTYPE.END_ALIGN
                            Bezugszeilen.WKSVorCNCMODUSEnde = index.ToString
                        Case OBTYPE.START_ALIGN
                            Bezugszeilen.StartWKSIntern = True
                            Bezugszeilen.WKSVorCNCMODUS = index.ToString
                            Exit For
                        Case OBTYPE.RECALL_ALIGN
                            Bezugszeilen.StartWKSIntern = True
                            Bezugszeilen.WKSVorCNCMODUS = index.ToString
                            Bezugszeilen.WKSVorCNCMODUSEnde = index.ToString
                            Exit For
                    End Select
                Next
            Else
                Return False
            End If

            If DebugMode Then
                WriteLogFile("{84} " & methodName & ": StartWKSIntern = " & CStr(Bezugszeilen.StartWKSIntern))
                WriteLogFile("{85} " & methodName & ": Pos WKSVorCNCMODUS = " & Bezugszeilen.WKSVorCNCMODUS)
                WriteLogFile("{86} " & methodName & ": Pos WKSVorCNCMODUSEnde = " & Bezugszeilen.WKSVorCNCMODUSEnde)
            End If

            If Not Bezugszeilen.CNCModus Is Nothing Then
                ' The first alignment start after DCC mode is optional;
                ' StrukturInsProgrammSchreiben later makes it refer to HA.
                For index As Integer = CInt(Bezugszeilen.CNCModus) To PCD.Cmds.Count
                    PCD.Cmd = PCD.Cmds.Item(index)
                    Select Case PCD.Cmd.Type
                        Case OBTYPE.START_ALIGN
                            Bezugszeilen.WKSNachCNCMODUS = index.ToString
                            Exit For
                    End Select
                Next
            Else
                Return False
            End If

            If DebugMode Then
                WriteLogFile("{87} " & methodName & ": Pos WKSNachCNCMODUS = " & Bezugszeilen.WKSNachCNCMODUS)
            End If

            ' Gives 1 when both the tip call and the alignment before DCC mode are known, and 0
            ' otherwise.
            Select Case CInt(If(Bezugszeilen.TIPAufruf IsNot Nothing AndAlso Not Bezugszeilen.WKSVorCNCMODUS Is Nothing, 1, 0))
                Case 1
                    ' The IDs are kept because the positions shift once the structure is inserted;
                    ' HA and the later rebasing refer to the alignments by ID.
                    PCD.Cmd = PCD.Cmds.Item(CInt(Bezugszeilen.TIPAufruf))
                    Bezugszeilen.TIPID = PCD.Cmd.ID
                    PCD.Cmd = PCD.Cmds.Item(CInt(Bezugszeilen.WKSVorCNCMODUS))
                    Bezugszeilen.WKSVorCNCMODUSID = PCD.Cmd.ID
                    If If(Not Bezugszeilen.WKSNachCNCMODUS Is Nothing, True, False) Then
                        PCD.Cmd = PCD.Cmds.Item(CInt(Bezugszeilen.WKSNachCNCMODUS))
                        Bezugszeilen.WKSNachCNCMODUSID = PCD.Cmd.ID
                    End If
                    Return True
                Case 0
                    Return False
                Case Else
                    If DebugMode Then
                        WriteLogFile("{88} " & methodName & ": WKSVorCNCMODUSID = " & Bezugszeilen.WKSVorCNCMODUSID)
                        WriteLogFile("{89} " & methodName & ": WKSNachCNCMODUSID = " & Bezugszeilen.WKSNachCNCMODUSID)
                    End If
            End Select

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return False
        End Try

        ' Reached when no check above has returned.
        Return True

    End Function

    ''' <summary>
    ''' Writes the pallet structure into the loaded program at the positions from
    ''' AlleParameterGefunden. First comes a GOTO behind the tip call that jumps to a VORRICHTUNG
    ''' label ahead of the alignment before DCC mode. Behind the DCC-mode command it adds a
    ''' commented block of marked assignments, the point HP and the alignment HA shifted to HP. It
    ''' then rebases the first alignment after DCC mode on HA, restores group display states and,
    ''' with an alignment file set, appends the HP2 commands. CurRow is reset to 1 and
    ''' PartNumberInRow to 0.
    ''' </summary>
    Private Sub StrukturInsProgrammSchreiben()
        Dim methodName As String = "StrukturInsProgrammSchreiben"
        Try

            Dim LaufVar1 As String = ""
            Dim LaufVar2 As String = ""
            Dim cVersatz As Integer

            APPSetting.CurRow = 1
            APPSetting.PartNumberInRow = 0

            If PCD.App Is Nothing Then
                ' Without an application object, it attaches to a running PCDLRN.Application
                ' through GetObject and calls WaitUntilReady before using it.
                PCD.App = CType(GetObject("", "PCDLRN.Application"), PCDLRN.Application)
                PCD.App.WaitUntilReady(300)
            End If
            PCD.Part = PCD.App.ActivePartProgram
            PCD.Cmds = PCD.Part.Commands

            ' On the path through PalettenLaufVorbereiten this is always True, because
            ' AlleParameterGefunden returns True only after setting WKSVorCNCMODUS, and it sets
            ' StartWKSIntern at the same time.
            If Bezugszeilen.StartWKSIntern Then
                PCD.Cmd.ReDraw()
                'Der Kommentarbereich soll direkt nach dem WKS eingefügt werden
                PCD.Cmd = PCD.Cmds.Item(CInt(Bezugszeilen.TIPAufruf))

                PCD.Cmds.InsertionPointAfter(PCD.Cmd)

                ' At setup the GOTO is marked unless manual hit learning is on;
                ' PalettenVariablenImProgrammErsetzen adjusts this flag on every run.
                PCD.Cmd = PCD.Cmds.Add(OBTYPE.GOTO_COMMAND, True)
                PCD.Cmd.Marked = Not LearnHitsManualyOnFirstPlace

                retval = PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.MODE_TYPE)

                retval = PCD.Cmd.PutText(GotoLabel, ENUM_FIELD_TYPES.LABEL_ID)

                ' The GOTO sits directly behind the tip call, and
                ' PalettenVariablenImProgrammErsetzen finds it again at this index.
                IndexLABELCMDForPalRun = CInt(Bezugszeilen.TIPAufruf) + 1

                cVersatz += 1

                ' cVersatz counts the commands inserted ahead of later positions. Example: with
                ' the tip call at 10 and the alignment at 25, the GOTO lands at 11 and shifts the
                ' alignment to 26. Inserting after index 25 then puts the label at 26 and the
                ' alignment at 27, so the GOTO jumps to just before the alignment.
                PCD.Cmd = PCD.Cmds.Item(CInt(CDbl(Bezugszeilen.WKSVorCNCMODUS) - 1 + cVersatz))
                'noch einen Punkt nach dem Gotobefehl einfügen, Ziel: Label
                PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                PCD.Cmd = PCD.Cmds.Add(OBTYPE.LABEL_CMD, True)   'Labelname einfügen
                PCD.Cmd.Marked = True    'Kommentarzeile markieren

                retval = PCD.Cmd.PutText(GotoLabel, ENUM_FIELD_TYPES.ID)

                cVersatz += 1

                If DebugMode Then
                    WriteLogFile("{90} " & methodName & ": Pos TIPAufruf = " & Bezugszeilen.TIPAufruf)
                    WriteLogFile("{91} " & methodName & ": Pos WKSVorCNCMODUS = " & Bezugszeilen.WKSVorCNCMODUS)
                    WriteLogFile("{92} " & methodName & ": Pos CNCModus = " & Bezugszeilen.CNCModus)
                End If

            End If

            ' DCC mode moves down by cVersatz, which is two when the GOTO and label were inserted,
            ' so 40 becomes 42. The other stored positions are not shifted.
            Bezugszeilen.CNCModus = (CInt(Bezugszeilen.CNCModus) + cVersatz).ToString

            If DebugMode Then WriteLogFile("{93} " & methodName & ": New Pos CNCModus = " & Bezugszeilen.CNCModus)

            PCD.Cmd.ReDraw()

            PCD.Cmd = PCD.Cmds.Item(CInt(Bezugszeilen.CNCModus))

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            'Dann Kommentarzeile einfügen

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.SET_COMMENT, True)
            retval = PCD.Cmd.PutText("", ENUM_FIELD_TYPES.ID)

            retval = PCD.Cmd.SetToggleString(4, ENUM_FIELD_TYPES.COMMENT_TYPE)
            retval = PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.OUTPUT_TYPE)
            retval = PCD.Cmd.SetExpression("------------------------- OI PART BEGIN ------------------------", ENUM_FIELD_TYPES.COMMENT_FIELD, 1)

            ' The BEGIN comment lands at CNCModus + 1, so the first assignment is at + 2.
            ' OiPartEnd grows by one per assignment and for HP. With 2 areas, 3 variables and
            ' CNCModus 42, the assignments fill 44 to 62, HP is at 63, and OiPartEnd is 64, the HA
            ' alignment start.
            Bezugszeilen.OiPartBegin = CInt(Bezugszeilen.CNCModus) + 2
            If DebugMode Then WriteLogFile("{94} " & methodName & ": Pos OiPartBegin = " & CStr(Bezugszeilen.OiPartBegin))
            Bezugszeilen.OiPartEnd = Bezugszeilen.OiPartBegin

            ' Each declared area starts as 1; PalettenVariablenImProgrammErsetzen sets the run's
            ' value later.
            If Not PalettenDeklarierteBereiche Is Nothing Then
                For index As Integer = 0 To PalettenDeklarierteBereiche.Length - 1
                    PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                    PCD.Cmd = PCD.Cmds.Add(OBTYPE.ASSIGNMENT, True)
                    PCD.Cmd.Marked = True    'Kommentarzeile markieren

                    retval = PCD.Cmd.SetExpression(PalettenDeklarierteBereiche(index).Name, ENUM_FIELD_TYPES.DEST_EXPR)
                    retval = PCD.Cmd.SetExpression("1", ENUM_FIELD_TYPES.SRC_EXPR)

                    Bezugszeilen.OiPartEnd += 1

                Next
            End If

            ' Each declared variable starts as an empty quoted string.
            If Not PalettenDeklarierteVariablen Is Nothing Then
                For index As Integer = 0 To PalettenDeklarierteVariablen.Length - 1
                    PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                    PCD.Cmd = PCD.Cmds.Add(OBTYPE.ASSIGNMENT, True)
                    PCD.Cmd.Marked = True    'Kommentarzeile markieren

                    retval = PCD.Cmd.SetExpression(PalettenDeklarierteVariablen(index).Name, ENUM_FIELD_TYPES.DEST_EXPR)
                    retval = PCD.Cmd.SetExpression("""""", ENUM_FIELD_TYPES.SRC_EXPR)

                    Bezugszeilen.OiPartEnd += 1

                Next
            End If

            ''Verschieben und Drehen der Koordinaten. XYZ IJK
            For index As Integer = 1 To 14
                PCD.Cmds.InsertionPointAfter(PCD.Cmd)
                PCD.Cmd = PCD.Cmds.Add(OBTYPE.ASSIGNMENT, True)
                PCD.Cmd.Marked = True    'Kommentarzeile markieren
                Select Case index
                    Case 1 : LaufVar1 = "VX" : LaufVar2 = CStr(0)
                    Case 2 : LaufVar1 = "VY" : LaufVar2 = CStr(0)
                    Case 3 : LaufVar1 = "VZ" : LaufVar2 = CStr(0)
                    Case 4 : LaufVar1 = "NX" : LaufVar2 = CStr(0)
                    Case 5 : LaufVar1 = "NY" : LaufVar2 = CStr(0)
                    Case 6 : LaufVar1 = "NZ" : LaufVar2 = CStr(0)
                    Case 7 : LaufVar1 = "NI" : LaufVar2 = CStr(0)
                    Case 8 : LaufVar1 = "NJ" : LaufVar2 = CStr(0)
                    Case 9 : LaufVar1 = "NK" : LaufVar2 = CStr(1)
                    Case 10 : LaufVar1 = "CURRUN" : LaufVar2 = CStr(1) 'Variable für derzeitigen Lauf einsetzen
                    Case 11 : LaufVar1 = "PARTNUMBERINROW" : LaufVar2 = CStr(1) 'Variable derzeitiges Bauteil in Reihe
                    Case 12 : LaufVar1 = "CURROWNUMBER" : LaufVar2 = CStr(0)
                    Case 13 : LaufVar1 = "FIRSTFIXTUREPLACE" : LaufVar2 = """False"""
                    Case 14 : LaufVar1 = "LASTFIXTUREPLACE" : LaufVar2 = """False"""
                End Select
                retval = PCD.Cmd.SetExpression(LaufVar1, ENUM_FIELD_TYPES.DEST_EXPR)
                retval = PCD.Cmd.SetExpression(LaufVar2, ENUM_FIELD_TYPES.SRC_EXPR)
                Bezugszeilen.OiPartEnd += 1
            Next

            'HP in Maske einsetzen mit Nullanteil

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            ' HP takes its offsets from VX/VY/VZ and its theoretical values from NX to NK, so
            ' changing those assignments per run moves HP.
            PCD.Cmd = PCD.Cmds.Add(OBTYPE.CONST_OFF_POINT, True)
            PCD.Cmd.Marked = True    'Kommentarzeile markieren

            retval = PCD.Cmd.PutText("HP", ENUM_FIELD_TYPES.ID)
            retval = PCD.Cmd.PutText("", ENUM_FIELD_TYPES.REF_ID)

            retval = PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.COORD_TYPE)

            retval = PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 1)
            retval = PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 2)
            retval = PCD.Cmd.PutText("0", ENUM_FIELD_TYPES.F_OFFSET, 3)
            retval = PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.USER_DEFINED_THEOS)
            retval = PCD.Cmd.SetExpression("VX", ENUM_FIELD_TYPES.F_OFFSET, 1)
            retval = PCD.Cmd.SetExpression("VY", ENUM_FIELD_TYPES.F_OFFSET, 2)
            retval = PCD.Cmd.SetExpression("VZ", ENUM_FIELD_TYPES.F_OFFSET, 3)
            retval = PCD.Cmd.SetExpression("NX", ENUM_FIELD_TYPES.THEO_X, 0)
            retval = PCD.Cmd.SetExpression("NY", ENUM_FIELD_TYPES.THEO_Y, 0)
            retval = PCD.Cmd.SetExpression("NZ", ENUM_FIELD_TYPES.THEO_Z, 0)
            retval = PCD.Cmd.SetExpression("NI", ENUM_FIELD_TYPES.THEO_I, 0)
            retval = PCD.Cmd.SetExpression("NJ", ENUM_FIELD_TYPES.THEO_J, 0)
            retval = PCD.Cmd.SetExpression("NK", ENUM_FIELD_TYPES.THEO_K, 0)
            Bezugszeilen.OiPartEnd += 1
            If DebugMode Then WriteLogFile("{95} " & methodName & ": Pos OiPartEnd = " & CStr(Bezugszeilen.OiPartEnd))


            ''Dann WKs von außen oder von innen kommend Anpassung

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)
            ' HA builds on the alignment found before DCC mode, which REF_ID 1 names by its
            ' recorded ID. The three translations below move its origin to HP on axes 1 to 3.
            PCD.Cmd = PCD.Cmds.Add(OBTYPE.START_ALIGN, True)
            PCD.Cmd.Marked = True    'Kommentarzeile markieren

            retval = PCD.Cmd.PutText("HA", ENUM_FIELD_TYPES.ID)

            retval = PCD.Cmd.PutText(Bezugszeilen.WKSVorCNCMODUSID, ENUM_FIELD_TYPES.REF_ID, 1)

            retval = PCD.Cmd.SetToggleString(2, ENUM_FIELD_TYPES.ALIGN_LIST)

            For XX As Integer = 1 To 3
                PCD.Cmd = PCD.Cmds.Add(OBTYPE.TRANS_ALIGN, True)
                PCD.Cmd.Marked = True    'Kommentarzeile markieren

                retval = PCD.Cmd.SetToggleString(XX, ENUM_FIELD_TYPES.AXIS)
                retval = PCD.Cmd.SetExpression("HP", ENUM_FIELD_TYPES.REF_ID)

            Next

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.END_ALIGN, True)
            PCD.Cmd.Marked = True    'Kommentarzeile markieren

            PCD.Cmds.InsertionPointAfter(PCD.Cmd)

            PCD.Cmd = PCD.Cmds.Add(OBTYPE.SET_COMMENT, True)
            retval = PCD.Cmd.PutText("", ENUM_FIELD_TYPES.ID)

            retval = PCD.Cmd.SetToggleString(4, ENUM_FIELD_TYPES.COMMENT_TYPE)
            retval = PCD.Cmd.SetToggleString(1, ENUM_FIELD_TYPES.OUTPUT_TYPE)
            retval = PCD.Cmd.SetExpression("------------------------- OI PART END --------------------------", ENUM_FIELD_TYPES.COMMENT_FIELD, 1)

            ' Searching from DCC mode onward, the alignment start recorded after DCC mode gets HA
            ' as its reference; HA itself is skipped.
            If Not IsNothing(Bezugszeilen.WKSNachCNCMODUSID) Then
                For index As Integer = CInt(Bezugszeilen.CNCModus) To PCD.Cmds.Count
                    PCD.Cmd = PCD.Cmds.Item(index)
                    Select Case PCD.Cmd.Type
                        Case OBTYPE.START_ALIGN
                            If PCD.Cmd.GetText(ENUM_FIELD_TYPES.ID, 0) <> "HA" Then
                                If PCD.Cmd.GetText(ENUM_FIELD_TYPES.ID, 0) = Bezugszeilen.WKSNachCNCMODUSID Then
                                    PCD.Cmd.PutText("HA", ENUM_FIELD_TYPES.REF_ID, 0)
                                    If DebugMode Then WriteLogFile("{96} " & methodName & ": Pos CNCModus = " & CStr(index))
                                    Exit For
                                End If
                            End If
                    End Select
                Next
            End If

            ' Restores each group's SHOW_DETAILS number to the value it had before
            ' AlleParameterGefunden toggled it. Groups are looked up by ID because the inserted
            ' commands have moved their positions. The map is dropped afterwards.
            If Not PcdGroups Is Nothing Then
                For index As Integer = 0 To PcdGroups.Count - 1
                    PCD.Cmd = PCD.Cmds.Item(PcdGroups.Keys(index))
                    If DebugMode Then WriteLogFile("{97} " & methodName & ": PcdGroup = " & PcdGroups.Keys(index))
                    If PCD.Cmd.GetNumber(ENUM_FIELD_TYPES.SHOW_DETAILS) <> PcdGroups.Values(index) Then
                        retval = CStr(PCD.Cmd.SetToggleString((PcdGroups.Values(index)).ToString, ENUM_FIELD_TYPES.SHOW_DETAILS))
                    End If
                Next
                PcdGroups = Nothing
            End If

            ' Runs only with an alignment file for the pallet offset. WKSExtern must come first
            ' because it sets Startanzahl for WKSInternMitVariablen, and PunktSchreiben adds the
            ' HP2 that the later assignments read.
            If Not String.IsNullOrEmpty(WKSFileFuerPalettenVersatz) Then

                WKSExtern()

                PunktSchreiben()

                WKSInternMitVariablen(CStr(Bezugszeilen.WKSVorCNCMODUSID))

            End If

            PCD.Cmd.ReDraw()


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills dgvMessauftragListenPalettenlauf from PalettenprogrammeListe.ini, one row per line in
    ''' the form Programm;Pfad;Barcode;BildPfad;Gesperrt. An empty last row is always left in place.
    ''' The file comes from the user settings folder, or from the general settings folder when the
    ''' settings path is selectable.
    ''' </summary>
    Public Sub SchaltflaechePalettenprogrammListeLaden()
        Try
            FrmHaupt.dgvMessauftragListenPalettenlauf.Columns.Item("Grafik_Liste").Width = PictureSize.Palettenlauf.Breite
            FrmHaupt.dgvMessauftragListenPalettenlauf.Rows.Item(0).Height = PictureSize.Palettenlauf.Hoehe

            Dim ListenpfadRR As String = ""
            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case False : ListenpfadRR = APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini"
                Case True : ListenpfadRR = APPSetting.FolderAlleEinstellungen & "PalettenprogrammeListe.ini"
            End Select

            If File.Exists(ListenpfadRR) Then
                Dim filedialog As Integer = FreeFile()
                ' FreeFile supplies an unused file number for FileOpen and LineInput; the inner
                ' Finally releases it even when a line fails.
                FileOpen(filedialog, ListenpfadRR, OpenMode.Input)
                Try

                ' Each line fills the current last row and then adds a new one, so n lines give
                ' n+1 rows, and Nummer_Liste counts from 1.
                FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount = 1

                Do While Not EOF(filedialog)

                    Dim Zeile As String = LineInput(filedialog)
                    Dim Auswertung As String
                    Dim Zeilennummer As Integer
                    Dim Spalte As Integer = 0

                    With FrmHaupt.dgvMessauftragListenPalettenlauf
                        Zeilennummer = .RowCount - 1

                        .RowCount += 1

                        .Rows.Item(Zeilennummer).Cells("Nummer_Liste").Value = .RowCount - 1
                        ' A line needs at least four fields; with fewer, Split(...)(3) throws, the
                        ' Finally closes the file and the rows loaded so far stay. Barcode and
                        ' lock state are read only when there are exactly five fields.
                        .Rows.Item(Zeilennummer).Cells("Programm_Liste").Value = Split(Zeile, ";")(0)
                        .Rows.Item(Zeilennummer).Cells("Pfad_Liste").Value = Split(Zeile, ";")(1)
                        .Rows.Item(Zeilennummer).Cells("BildPfad_Liste").Value = Split(Zeile, ";")(3)
                        If Split(Zeile, ";").Length = 5 Then .Rows.Item(Zeilennummer).Cells("Barcode_Liste").Value = Split(Zeile, ";")(2)
                        If Split(Zeile, ";").Length = 5 Then
                            Gesperrt = CInt(Split(Zeile, ";")(4))

                            If Gesperrt = 1 Then
                                TextFarbe = APPSetting.FarbeGesperrt
                            Else
                                TextFarbe = APPSetting.FarbeFrei
                            End If
                        Else
                            TextFarbe = APPSetting.FarbeFrei
                        End If
                        .Rows.Item(Zeilennummer).DefaultCellStyle.ForeColor = TextFarbe

                        ' An existing picture is scaled by PicResizeByWidth with 200; a missing
                        ' one shows Start.jpg from APPAdresse.
                        If IO.File.Exists(Split(Zeile, ";")(3)) Then
                            Dim Picture As DataGridViewImageCell = CType(.Item("Grafik_Liste", Zeilennummer), DataGridViewImageCell)
                            Picture.Value = PicResizeByWidth(Split(Zeile, ";")(3).ToString, 200)
                            .Rows.Item(Zeilennummer).Cells("BildPfad_Liste").Value = Split(Zeile, ";")(3)
                        Else
                            .Rows.Item(Zeilennummer).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & ("Start.jpg"))
                        End If

                    End With
                Loop

                Finally
                    FileClose(filedialog)
                End Try
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the ID on to FrmHaupt.ProgrammFuerPaletteAuswahl and logs any exception.
    ''' </summary>
    Public Sub PalettenprogrammLaden(ByVal PartProgramID As String)

        Try
            FrmHaupt.ProgrammFuerPaletteAuswahl(PartProgramID)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts an empty, unlocked entry before grid row AktuelleZeile. It copies all rows into the
    ''' shared lists with a gap at that point, then rebuilds the grid from them. A row counts as
    ''' locked unless its text color is FarbeFrei or Black. If AktuelleZeile matches no row index,
    ''' the grid is rebuilt without a new entry.
    ''' </summary>
    Public Sub ZeilePalettenlaufHinzufügen(ByVal AktuelleZeile As Object)

        Try

            With FrmHaupt.dgvMessauftragListenPalettenlauf

                Dim wert As Integer = 0

                For index As Integer = 0 To .RowCount - 1

                    ' The five arrays grow by one element per row, and ReDim Preserve keeps the
                    ' earlier entries.
                    ReDim Preserve ListeProgramm(wert)
                    ReDim Preserve ListePfadProgramm(wert)
                    ReDim Preserve ListeBC(wert)
                    ReDim Preserve ListeBild(wert)
                    ReDim Preserve ListStatus(wert)

                    ' After the empty entry, wert moves on and the arrays grow once more, so the
                    ' current row is copied into the slot that follows.
                    If index = AktuelleZeile Then
                        ListeProgramm(wert) = ""
                        ListePfadProgramm(wert) = ""
                        ListeBC(wert) = ""
                        ListeBild(wert) = ""
                        ListStatus(wert) = 0
                        wert += 1

                        ReDim Preserve ListeProgramm(wert)
                        ReDim Preserve ListePfadProgramm(wert)
                        ReDim Preserve ListeBC(wert)
                        ReDim Preserve ListeBild(wert)
                        ReDim Preserve ListStatus(wert)

                    End If

                    ListeProgramm(wert) = .Rows.Item(index).Cells("Programm_Liste").Value
                    ListePfadProgramm(wert) = .Rows.Item(index).Cells("Pfad_Liste").Value
                    ListeBC(wert) = .Rows.Item(index).Cells("Barcode_Liste").Value
                    ListeBild(wert) = .Rows.Item(index).Cells("BildPfad_Liste").Value

                    Select Case .Rows.Item(index).DefaultCellStyle.ForeColor
                        Case APPSetting.FarbeFrei, Color.Black : ListStatus(wert) = 0
                        Case Else : ListStatus(wert) = 1
                    End Select

                    wert += 1

                Next
                ' Rebuild: the grid shrinks to one row, and each entry adds a row before filling
                ' the one before it. The final decrement removes the row left empty after the last
                ' entry.
                .RowCount = 1

                For index As Integer = 0 To wert - 1

                    .RowCount += 1

                    .Rows.Item(index).Cells("Programm_Liste").Value = ListeProgramm(index)
                    .Rows.Item(index).Cells("Pfad_Liste").Value = ListePfadProgramm(index)
                    .Rows.Item(index).Cells("Barcode_Liste").Value = ListeBC(index)
                    .Rows.Item(index).Cells("BildPfad_Liste").Value = ListeBild(index)

                    Select Case ListStatus(index)
                        Case 0
                            TextFarbe = APPSetting.FarbeFrei
                        Case Else
                            TextFarbe = APPSetting.FarbeGesperrt
                    End Select
                    .Rows.Item(index).DefaultCellStyle.ForeColor = TextFarbe

                    If IO.File.Exists(ListeBild(index)) Then
                        Dim Picture As DataGridViewImageCell = CType(.Item("Grafik_Liste", index), DataGridViewImageCell)
                        Picture.Value = PicResizeByWidth(ListeBild(index).ToString, 200)
                        .Rows.Item(index).Cells("BildPfad_Liste").Value = ListeBild(index)
                    Else
                        .Rows.Item(index).Cells("Grafik_Liste").Value = Image.FromFile(APPAdresse & ("Start.jpg"))
                    End If

                Next

                .RowCount -= 1

                ReDim ListeProgramm(0)
                ReDim ListePfadProgramm(0)
                ReDim ListeBC(0)
                ReDim ListeBild(0)

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid as a .SIP list chosen in a save dialog, using the same semicolon format as
    ''' PalettenprogrammeListe.ini, and records the file as the loaded pallet list. Nothing is
    ''' written when the dialog is cancelled, when the grid has only its empty row, or when
    ''' FileWrite rights are missing.
    ''' </summary>
    Public Sub ListeSpeichernPalettenlauf()

        Try

            With FrmHaupt.frmSpeichernMarkiert.MessauftragSpeichern
                Dim Zeile As String
                ' This local Auswahl holds the 0/1 lock flag and hides the Auswahl that
                ' PalettenprogrammStarten uses for the program selection.
                Dim Auswahl As Integer
                .InitialDirectory = Listenpfad

                .RestoreDirectory = True
                .Filter = Languege.SpeichernLadenMenu(2) & " (*.SIP)|*.SIP" & "||"

                .FileName = ""

                'Auswahl des Dateiordners  
                Dim ergebnis = .ShowDialog()

                If ergebnis = DialogResult.OK Then
                    'wenn überhaupt Programme enthalten sind

                    If FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount > 1 Then

                        Dim UserAccess As New Engine.UserAccessRights(.FileName)
                        Dim UserRightsExists As Boolean = UserAccess.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, .FileName, "FileWrite")
                        If UserRightsExists Then
                            ' FileOpen in Output mode replaces an existing file of that name.
                            Dim Versionsnummer As Integer = FreeFile()

                            'Datei anlegen
                            FileOpen(Versionsnummer, .FileName, OpenMode.Output)

                            For Zeilennummer As Integer = 0 To FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount - 1

                                ' Same lock rule as when inserting rows: FarbeFrei or Black gives
                                ' 0, any other color gives 1. In the write below, a Nothing
                                ' program cell compares equal to an empty string, so the trailing
                                ' empty row is skipped.
                                Select Case FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).DefaultCellStyle.ForeColor
                                    Case APPSetting.FarbeFrei, Color.Black : Auswahl = 0
                                    Case Else : Auswahl = 1
                                End Select

                                Zeile = FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).Cells("Programm_Liste").Value &
                                        ";" & FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).Cells("Pfad_Liste").Value &
                                        ";" & FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).Cells("Barcode_Liste").Value &
                                        ";" & FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).Cells("BildPfad_Liste").Value &
                                        ";" & Auswahl

                                'speichern des Dateinamens
                                If Not FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(Zeilennummer).Cells("Programm_Liste").Value = "" Then PrintLine(Versionsnummer, Zeile)
                            Next

                            'Datei schliessen
                            FileClose(Versionsnummer)
                            ' Only after a completed write does the main bar show this file as the
                            ' loaded list.
                            APPSetting.GeladeneListe.Palettenlauf = .FileName
                            FrmHaupt.HauptleisteAnzeige()
                        End If
                    End If
                End If

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try


    End Sub

    ''' <summary>
    ''' Writes every grid row except the last, empty one back to PalettenprogrammeListe.ini, in the
    ''' folder chosen the same way as when loading, provided FileWrite rights exist. Unlike
    ''' ListeSpeichernPalettenlauf, rows with an empty program name are written too.
    ''' </summary>
    Public Sub SchaltflaechePalettenprogrammListeSpeichern()

        Try
            Dim Zeile As String
            Dim Auswahl As Integer

            ' This local Listenpfad hides the Listenpfad that ListeSpeichernPalettenlauf uses as
            ' the dialog folder.
            Dim Listenpfad = ""  'Declare the variable

            Select Case APPSetting.APPEinstellungenPfadWaehlbar
                Case False : Listenpfad = APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini"
                Case True : Listenpfad = APPSetting.FolderAlleEinstellungen & "PalettenprogrammeListe.ini"
            End Select

            Dim CheckUserAccess As New Engine.UserAccessRights(Listenpfad)
            Dim UserRightsExists As Boolean = CheckUserAccess.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, Listenpfad, "FileWrite")

            'Kontrolle der Schreibrechte für die Datei PalettenprogrammeListe.ini
            If UserRightsExists Then
                Dim Versionsnummer As Integer = FreeFile()

                'Datei anlegen
                FileOpen(Versionsnummer, Listenpfad, OpenMode.Output)

                With FrmHaupt.dgvMessauftragListenPalettenlauf

                    ' Stopping at RowCount - 2 leaves out the trailing empty row that loading
                    ' always keeps.
                    For Zeilennummer As Integer = 0 To .RowCount - 2

                        Select Case .Rows(Zeilennummer).DefaultCellStyle.ForeColor
                            Case APPSetting.FarbeFrei, Color.Black : Auswahl = 0
                            Case Else : Auswahl = 1
                        End Select

                        'genutztes Format Programm;Pfad;Barcode;BildPfad;Gesperrt
                        Zeile = .Rows(Zeilennummer).Cells("Programm_Liste").Value &
                                ";" & .Rows(Zeilennummer).Cells("Pfad_Liste").Value &
                                ";" & .Rows(Zeilennummer).Cells("Barcode_Liste").Value &
                                ";" & .Rows(Zeilennummer).Cells("BildPfad_Liste").Value &
                                ";" & Auswahl

                        'speichern in Datei
                        If Zeilennummer < .RowCount - 1 Then PrintLine(Versionsnummer, Zeile)

                    Next

                End With
                'Datei schliessen
                FileClose(Versionsnummer)
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
