''' <summary>
''' Shows the program's warning, error, information and yes/no dialogs, taking their text by index
''' from Languege.KommentareFuerMSGBOX (and Languege.InfoUeber) and joining it with names, paths or
''' numbers passed in by the caller. Most routines first call Application.DoEvents and then show the
''' box through ZeigeMeldung, which gives it a temporary TopMost owner form; the license routines
''' build that owner inline. Every dialog result is stored in the shared field Abfrage, and the
''' yes/no functions read it back to produce their return value. Several barcode and lock messages
''' return focus to the main form's barcode box when APPSetting.StartMitBarCodeActiv is set, and two
''' routines also set the shared flags MRNotFound and ParameterFehlen.
''' </summary>
Module mdlKommentareFuerMSGBOX
    ''' <summary>
    ''' Declared without a type, so it is an Object holding whatever the most recent dialog
    ''' returned; every routine here overwrites it, so only the last result survives.
    ''' </summary>
    Dim Abfrage
    ''' <summary>
    ''' Parents the box to a new form with TopMost set so the message appears above other top-level
    ''' windows; Using disposes that owner once MessageBox.Show returns, so each call creates and
    ''' frees its own owner.
    ''' </summary>
    Private Function ZeigeMeldung(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Using owner As New Form With {.TopMost = True}
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Using
    End Function
    ''' <summary>
    ''' When usedBc is not empty, text 105 has its {0} placeholder replaced by the barcode and is
    ''' placed between text 1 and a line feed. For example, usedBc "A17" gives text 1, a space, text
    ''' 105 containing A17, LF, then text 2. With the default "", bch stays empty and only the space
    ''' remains before the line feed.
    ''' </summary>
    Public Sub InfoProgrammFuerBarCodeNichtEingerichtet(Optional usedBc As String = "")
        Try
            ' Lets pending paint and input messages be processed before the modal box blocks the
            ' UI thread.
            Application.DoEvents()
            With Languege
                Dim bch As String = String.Empty
                If usedBc <> "" Then bch = .KommentareFuerMSGBOX(105).Replace("{0}", usedBc)
                Abfrage = ZeigeMeldung(.KommentareFuerMSGBOX(1) & " " & bch & Chr(10) & .KommentareFuerMSGBOX(2), .KommentareFuerMSGBOX(3), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Puts the cursor back in the barcode start box, so the next scan lands there
                ' after the user closes the warning.
                If APPSetting.StartMitBarCodeActiv Then FrmHaupt.tbxBarkodeStart.Focus()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Only Nothing selects the shorter message; an empty string still takes the first branch and
    ''' shows "&lt;&gt;" with nothing between the brackets. For example, bc "X1" gives text 75, "
    ''' &lt;X1&gt; ", LF, then text 76.
    ''' </summary>
    Public Sub InfoListeFuerBarCodeNichtEingerichtet(Optional bc As String = Nothing)
        Try
            Application.DoEvents()
            If bc Is Nothing = False Then
                With Languege
                    Abfrage = ZeigeMeldung(.KommentareFuerMSGBOX(75) & " <" & bc & "> " & Chr(10) & .KommentareFuerMSGBOX(76), .KommentareFuerMSGBOX(77), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End With
            Else
                With Languege
                    Abfrage = ZeigeMeldung(.KommentareFuerMSGBOX(75) & Chr(10) & .KommentareFuerMSGBOX(76), .KommentareFuerMSGBOX(77), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End With
            End If

            ' Runs after either branch, so focus returns to the barcode box whether or not a code
            ' was shown.
            If APPSetting.StartMitBarCodeActiv Then FrmHaupt.tbxBarkodeStart.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoProgrammWurdeGesperrt()
        Try
            Application.DoEvents()
            ' Text 52 is the body and text 51 the caption; the caption is always the second
            ' argument of ZeigeMeldung.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(52), Languege.KommentareFuerMSGBOX(51), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If APPSetting.StartMitBarCodeActiv Then FrmHaupt.tbxBarkodeStart.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoListeWurdeGesperrt()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(104), Languege.KommentareFuerMSGBOX(103), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If APPSetting.StartMitBarCodeActiv Then FrmHaupt.tbxBarkodeStart.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other lock messages, this one does not move focus back to the barcode box.
    ''' </summary>
    Public Sub InfoEinstellungenImGespaertenZustand()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(4), Languege.KommentareFuerMSGBOX(5), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoPCDMISNichtAktiv()
        Try
            Application.DoEvents()
            ' Body and caption are fixed English strings, not entries from the language table.
            Abfrage = ZeigeMeldung("PC-DMIS has to be started !!!", "PC-DMIS not running !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoProgrammNichtGefunden(sFile As String)
        Try
            ' The flag is set before the dialog is shown, so it is already true even if building
            ' or showing the message throws.
            MRNotFound = True
            Application.DoEvents()
            ' The first interpolation hole holds the file path followed by two CR LF pairs, which
            ' leaves a blank line before texts 8 and 9, joined by a space.
            Dim str As String = $"{sFile & Chr(13) & Chr(10) & Chr(13) & Chr(10)}{Languege.KommentareFuerMSGBOX(8)} {Languege.KommentareFuerMSGBOX(9)}"
            Abfrage = ZeigeMeldung(str, Languege.KommentareFuerMSGBOX(10), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoNochKeinProgrammEingerichtet()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(11), Languege.KommentareFuerMSGBOX(12), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoNochKeineListeEingerichtet()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(66), Languege.KommentareFuerMSGBOX(65), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoPasswortWiederhollungStimmtNicht()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(13), Languege.KommentareFuerMSGBOX(14), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Text 14 serves as both body and caption. This routine skips DoEvents, and its Catch block
    ''' writes nothing to the debug file.
    ''' </summary>
    Public Sub InfoPasswortFalsch()
        Try
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(14), Languege.KommentareFuerMSGBOX(14), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub InfoKonfigurationFehlerhaftOderProgrammeNichtEingerichtet()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(15), Languege.KommentareFuerMSGBOX(16), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoKeineProgrammeImVerzeichnis()
        Try
            Application.DoEvents()
            ' The folder comes from the main form's folder dialog and gets a trailing backslash
            ' before the line feed and text 18.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(17) & FrmHaupt.Ordnerauswahl.SelectedPath & "\" & Chr(10) & Languege.KommentareFuerMSGBOX(18), Languege.KommentareFuerMSGBOX(19), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoLizenzPasstNicht()
        Try
            Application.DoEvents()
            ' Builds its TopMost owner form inline instead of going through ZeigeMeldung; the same
            ' applies to the other license dialogs below.
            Abfrage = MessageBox.Show(New Form With {.TopMost = True}, Languege.KommentareFuerMSGBOX(20) & Chr(10) & Languege.KommentareFuerMSGBOX(21), Languege.KommentareFuerMSGBOX(22), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub CodeSchonVorhanden(ii As Integer)
        Try
            Application.DoEvents()
            ' Because + binds tighter than &, ii + 1 is added before concatenation, so the number
            ' shown is one-based: ii = 4 shows 5.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(23) & ii + 1 & " " & Languege.KommentareFuerMSGBOX(24) & Chr(10) & Languege.KommentareFuerMSGBOX(25), Languege.KommentareFuerMSGBOX(26), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoLaengeUeberschritten()
        Try
            Application.DoEvents()
            ' A trailing line feed is appended after text 47, which adds an empty last line to the
            ' body.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(47) & Chr(10), Languege.KommentareFuerMSGBOX(48), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The tab name is upper-cased and followed by a blank line, then texts 27 and 28 on separate
    ''' lines. The stored result is compared against Yes and No; if neither case returns or an
    ''' exception is caught, the function ends without Return and yields False, the Boolean default.
    ''' </summary>
    Public Function InfoListeSpeichern(NameRegisterKarte As String) As Boolean
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(NameRegisterKarte.ToUpper & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Languege.KommentareFuerMSGBOX(27) & Chr(13) & Chr(10) & Languege.KommentareFuerMSGBOX(28), Languege.KommentareFuerMSGBOX(29), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Select Case Abfrage
                Case Abfrage.Yes
                    Return True
                Case Abfrage.No
                    Return False
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function
    ''' <summary>
    ''' Same layout and return rule as InfoListeSpeichern, using texts 67 to 69.
    ''' </summary>
    Public Function InfoListeListeSpeichern(NameRegisterKarte As String) As Boolean
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(NameRegisterKarte.ToUpper & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Languege.KommentareFuerMSGBOX(67) & Chr(13) & Chr(10) & Languege.KommentareFuerMSGBOX(68), Languege.KommentareFuerMSGBOX(69), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Select Case Abfrage
                Case Abfrage.Yes
                    Return True
                Case Abfrage.No
                    Return False
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function
    ''' <summary>
    ''' VerbliebeneTage has no declared type and is concatenated as given between texts 70 and 71.
    ''' The caption is Application.ProductName rather than a table entry.
    ''' </summary>
    Public Sub InfoLizenzLaeuftAb(VerbliebeneTage)
        Try
            Application.DoEvents()
            Abfrage = MessageBox.Show(New Form With {.TopMost = True}, Languege.KommentareFuerMSGBOX(70) & " " & VerbliebeneTage & " " & Languege.KommentareFuerMSGBOX(71), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoLizenzAbgelaufen()
        Try
            ' Shown without a preceding DoEvents call.
            Abfrage = MessageBox.Show(New Form With {.TopMost = True}, Languege.KommentareFuerMSGBOX(30) & Chr(10) & Languege.KommentareFuerMSGBOX(31), Languege.KommentareFuerMSGBOX(32), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub LizenzAnfrageStartInfoErzeugt()
        Try
            Application.DoEvents()
            Abfrage = MessageBox.Show(New Form With {.TopMost = True}, Languege.KommentareFuerMSGBOX(33), Languege.KommentareFuerMSGBOX(34), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows no dialog. It copies strings from the current Languege tables into shared variables,
    ''' so those variables keep the texts that were loaded when it last ran.
    ''' </summary>
    Public Sub TextInformationen()
        Try
            With Languege
                ' InfoUeber entries 19 to 21 are joined by line feeds, then a blank line, then
                ' entries 22 to 24.
                InfoUeberAPP = .InfoUeber(19) & Chr(10) &
                               .InfoUeber(20) & Chr(10) &
                               .InfoUeber(21) & Chr(10) & Chr(10) &
                               .InfoUeber(22) & Chr(10) &
                               .InfoUeber(23) & Chr(10) &
                               .InfoUeber(24)
                WartenAufMessauftrag = .KommentareFuerMSGBOX(43)
                MessauftragErgfolgreich = .KommentareFuerMSGBOX(44)
                MessauftragWirdAusgefuehrt = .KommentareFuerMSGBOX(45)
                MessauftragWurdeUnterbrochen = .KommentareFuerMSGBOX(46)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the DialogResult converted to Integer, so Yes yields 6 and No yields 7. If an
    ''' exception is caught, the function ends without Return and yields 0.
    ''' </summary>
    Public Function AbfrageSollProgrammGeschlossenWerden() As Integer
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(49), Languege.KommentareFuerMSGBOX(50), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Return Abfrage
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function
    Public Sub NochKeinProgrammOffen()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(53), Languege.KommentareFuerMSGBOX(54), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub NochKeinProgrammAusgewaehlt()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(55), Languege.KommentareFuerMSGBOX(56), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The deleted file's name appears on its own line after a CR LF.
    ''' </summary>
    Public Sub InfoDateiWurdeGeloescht(FileName As String)
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(57) & Chr(13) & Chr(10) & FileName, Languege.KommentareFuerMSGBOX(58), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoParameterFehlen()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(78) & Chr(10) & Languege.KommentareFuerMSGBOX(79), Languege.KommentareFuerMSGBOX(80), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Set only after the dialog has closed, so it stays unchanged if showing the message
            ' throws.
            ParameterFehlen = True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The alignment ID is placed on the line below text 89.
    ''' </summary>
    Public Sub InfoAusrichtungExistiertNichtMehr(AlnID As String)
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(89) & Chr(10) & AlnID, Languege.KommentareFuerMSGBOX(90), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoDateiWurdeErzeugt()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(59), Languege.KommentareFuerMSGBOX(60), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Like AbfrageSollProgrammGeschlossenWerden, returns 6 for Yes, 7 for No, and 0 if an
    ''' exception is caught.
    ''' </summary>
    Public Function InfoAnzahlDerVersaetzeWurdeGeaendert() As Integer
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(61), Languege.KommentareFuerMSGBOX(62), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Return Abfrage
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function
    Public Sub InfoBildZuGross()
        Try
            Application.DoEvents()
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(63), Languege.KommentareFuerMSGBOX(64), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoPathDoesntExist(Path As String, UsedByFunction As String)
        Try
            Application.DoEvents()
            ' The body has the form "text 86: <function>", a newline, "text 87: <path>", a blank
            ' line, then text 88. Caption text 85 is shared with InfoPfadExistiertNicht.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(86) & ": <" & UsedByFunction & ">" & vbNewLine & Languege.KommentareFuerMSGBOX(87) & ": <" & Path & ">" & vbNewLine & vbNewLine & Languege.KommentareFuerMSGBOX(88), Languege.KommentareFuerMSGBOX(85), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoMethodeExistiertNichtInDerAddOnDLL(Method As String, AcsessPoint As String)
        Try
            Application.DoEvents()
            ' The method name itself is the caption. The body lists text 92 with the access point
            ' and text 93 with the method, each written as name=value on its own line.
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(91) & vbNewLine & Languege.KommentareFuerMSGBOX(92) & "=" & AcsessPoint & vbNewLine & Languege.KommentareFuerMSGBOX(93) & "=" & Method, Method, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    Public Sub InfoPfadExistiertNicht(Path As String)
        Try
            Application.DoEvents()
            ' The path sits in angle brackets on its own line between texts 98 and 99, so an empty
            ' path shows as "<>".
            Abfrage = ZeigeMeldung(Languege.KommentareFuerMSGBOX(98) & vbNewLine & "<" & Path & ">" & vbNewLine & Languege.KommentareFuerMSGBOX(99), Languege.KommentareFuerMSGBOX(85), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Module
