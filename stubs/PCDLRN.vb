' Platzhalter (Stand-in) für die Automatisierungsschnittstelle des Messprogramms (Host), Namespace PCDLRN.
' Der Host läuft hier im selben Prozess: CreateObject/GetObject("", "PCDLRN.Application") erreichen
' die Klasse Application über ihr ProgId-Attribut. Alle Application-Objekte teilen denselben Zustand
' (ein Host, eine Liste offener Messprogramme, ein Ereignisobjekt).
'
' Messprogramm-Datei: reine Textdatei (UTF-8), ein Befehl je Zeile, leere Zeilen zählen nicht.
'   ~BEFEHL...                  ein "~" am Zeilenanfang: Befehl ist nicht markiert (wird nicht ausgeführt)
'   ASSIGN/V1=5                 Zuweisung (OBTYPE.ASSIGNMENT): links DEST_EXPR, rechts SRC_EXPR
'                               (rechts bis Zeilenende, z.B. ASSIGN/CURCOMMENT="Serie A")
'   COMMENT/OPER,Text           Kommentar (OBTYPE.SET_COMMENT), Art = COMMENT_TYPE, Text = COMMENT_FIELD#1:
'                               OPER (1)  Meldung mit OK/Abbrechen (PCDMessageBox), wartet auf einen Knopf
'                               REPT (2)  Statusmeldung (OnUpdateStatusMessage)
'                               INPUT (3) Eingabedialog (CommentInputDialog), wartet auf OK/Abbrechen
'                               DOC (4)   nur Text, keine Wirkung
'                               YESNO (5) Meldung mit Ja/Nein, die Antwort ("YES"/"NO") steht danach in Input
'   DIM/ID=D1,NOMINAL=10,PLUS_TOL=0.05,MINUS_TOL=0.05,MEASURED=10.08
'                               Abmessung (OBTYPE.DIMENSION). Außer Toleranz, wenn MEASURED größer als
'                               NOMINAL+PLUS_TOL oder kleiner als NOMINAL-MINUS_TOL ist (Zahlen mit Punkt).
'                               OldBasic.GetDimOutTol zählt die markierten Abmessungen außer Toleranz.
'   ERROR/3,Text                Maschinenfehler (OBTYPE.MACHINE_ERROR): Machine.ErrorMsg(Text, 3), der Lauf geht weiter
'   <OBTYPE-Name>/FELD=Wert,FELD#n=Wert,...
'                               jeder andere Befehl: der Name eines OBTYPE-Werts, danach die Felder mit den
'                               Namen aus ENUM_FIELD_TYPES (#n = Index n, ohne #n Index 0). Ein Feld reicht
'                               bis zum nächsten ",NAME=" (Werte dürfen also Kommas enthalten, z.B. 0,5).
'                               Beispiele: SET_ACTIVE_TIP/ID=T1A0B0   MAN_DCC_MODE/MODE_TYPE=1
'                               START_ALIGN/ID=A1,REF_ID#1=STARTUP   END_ALIGN/   EW_GROUP_START/ID=G1,SHOW_DETAILS=1
'                               LABEL_CMD/ID=L1   GOTO_COMMAND/MODE_TYPE=0,LABEL_ID=L1
'                               LOOP_START/START_NUM=1,END_NUM=3,SKIP_NUM#1=2   LOOP_END/   HYPER_REPORT/
'   Eine Zeile mit unbekanntem Befehlsnamen bleibt unverändert erhalten und tut beim Ausführen nichts.
'   Gespeichert (Save, SaveAs3) wird in derselben Form; COMMENT- und ERROR-Zeilen behalten nur Art und Text.
'
' Ausführung (AsyncExecute): läuft im Thread des Aufrufers durch die markierten Befehle und löst auf dem
' Ereignisobjekt (Application.ApplicationEvents) der Reihe nach aus: OnStartExecution, je Befehl
' OnObjectAboutToExecute und OnObjectExecuted, am Ende OnEndExecution (1 = fertig, 2 = abgebrochen).
' GOTO_COMMAND springt zum LABEL_CMD mit der ID aus LABEL_ID; LOOP_START/LOOP_END wiederholen den Bereich
' (END_NUM - START_NUM + 1 Durchläufe, weniger einem je SKIP_NUM#n). Ein Dialog (OPER, YESNO, INPUT) hält
' den Lauf an, bis ein Knopf gedrückt wird (auch noch im Ereignis selbst); Abbrechen beendet den Lauf mit 2.
' Mit jedem Lauf öffnet sich der Ausführungsdialog (OnOpenRemotePanelDialog, Dialog-ID 338, ein eigenes
' Handle und die IDs seiner Knöpfe Abbrechen, Weiter, Anhalten, Treffer löschen); er schließt sich
' mit dem Ende des Laufs. BM_CLICK an einen Knopf (stubs/User32.vb): Abbrechen beendet den Lauf mit 2 (eine
' wartende Meldung schließt sich dabei), Anhalten hält ihn vor dem nächsten Befehl an, Weiter lässt einen
' angehaltenen Lauf weiterlaufen, Treffer löschen tut nichts (der Platzhalter nimmt keine Treffer auf).
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace PCDLRN

    Public Enum OBTYPE
        UNKNOWN_OBTYPE
        ASSIGNMENT
        SET_COMMENT
        DIMENSION
        MACHINE_ERROR
        CONST_OFF_POINT
        START_ALIGN
        TRANS_ALIGN
        END_ALIGN
        RECALL_ALIGN
        SET_ACTIVE_TIP
        MAN_DCC_MODE
        EW_GROUP_START
        GET_PROBE_DATA
        GOTO_COMMAND
        LABEL_CMD
        LOOP_START
        LOOP_END
        HYPER_CUSTOM
        HYPER_FORM
        HYPER_LEGACY
        HYPER_REPORT
    End Enum

    Public Enum ENUM_FIELD_TYPES
        ID
        REF_ID
        DEST_EXPR
        SRC_EXPR
        COMMENT_TYPE
        COMMENT_FIELD
        OUTPUT_TYPE
        COORD_TYPE
        ALIGN_LIST
        AXIS
        INTERNAL_EXTERNAL
        FILE_NAME
        LABEL_ID
        MODE_TYPE
        SHOW_DETAILS
        F_OFFSET
        USER_DEFINED_THEOS
        THEO_X
        THEO_Y
        THEO_Z
        THEO_I
        THEO_J
        THEO_K
        MEAS_X
        MEAS_Y
        MEAS_Z
        START_NUM
        END_NUM
        SKIP_NUM
        NOMINAL
        MEASURED
        PLUS_TOL
        MINUS_TOL
    End Enum

    ''' <summary>Knöpfe der Meldungen; der Zahlenwert ist die PushedBtnID der Close-Ereignisse.</summary>
    Public Enum ENUM_BUTTON_TYPE
        BUTTON_TYPE_OK = 1
        BUTTON_TYPE_CANCEL = 2
        BUTTON_TYPE_YES = 6
        BUTTON_TYPE_NO = 7
    End Enum

    Public Enum ENUM_PRESS_BUTTON_RESULTS
        BUTTON_PRESSED
        BUTTON_NOT_FOUND
    End Enum

    Public Enum UNITTYPE
        MM
        INCH
    End Enum

    ''' <summary>Die Anwendung des Hosts. Alle Objekte teilen den Zustand des einen Hosts.</summary>
    <ComVisible(True), ProgId("PCDLRN.Application")>
    Public Class Application

        Private Shared ReadOnly mProgramme As New PartPrograms
        Friend Shared ReadOnly Ereignisse As New ApplicationObjectEvents
        Private Shared mSichtbar As Boolean

        Public Property Visible As Boolean
            Get
                Return mSichtbar
            End Get
            Set(value As Boolean)
                mSichtbar = value
            End Set
        End Property

        ''' <summary>Das zuletzt geöffnete, noch offene Messprogramm, sonst Nothing.</summary>
        Public ReadOnly Property ActivePartProgram As PartProgram
            Get
                Return mProgramme.Aktiv
            End Get
        End Property

        Public ReadOnly Property PartPrograms As PartPrograms
            Get
                Return mProgramme
            End Get
        End Property

        Public ReadOnly Property ApplicationEvents As ApplicationObjectEvents
            Get
                Return Ereignisse
            End Get
        End Property

        Public ReadOnly Property VersionString As String
            Get
                Return MajorVersion & "." & MinorVersion
            End Get
        End Property

        Public ReadOnly Property MajorVersion As Integer
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property MinorVersion As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>Programmordner des Hosts (mit Trennzeichen am Ende); hier der Ordner des Prozesses.</summary>
        Public ReadOnly Property Path As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory
            End Get
        End Property

        ''' <summary>Der Host ist sofort bereit.</summary>
        Public Function WaitUntilReady(Millisekunden As Integer) As Boolean
            Return True
        End Function

        ' Der Platzhalter hat kein eigenes Fenster.
        Public Sub Minimize()
        End Sub

        Public Sub Maximize()
        End Sub

        ''' <summary>Beendet den Host: alle Messprogramme werden geschlossen.</summary>
        Public Sub Quit()
            mProgramme.CloseAll()
            mSichtbar = False
        End Sub

        Public Function RegistryValueExists(Abschnitt As String, Schluessel As String) As Boolean
            Return Einstellung(Abschnitt, Schluessel) IsNot Nothing
        End Function

        Public Function GetRegistryString(Abschnitt As String, Schluessel As String, Vorgabe As String) As String
            Return If(Einstellung(Abschnitt, Schluessel), Vorgabe)
        End Function

        ''' <summary>
        ''' Die Einstellungen des Hosts stehen in PCDLRN.ini in seinem Ordner ([Abschnitt], Schlüssel=Wert).
        ''' Nothing, wenn es den Wert nicht gibt.
        ''' </summary>
        Private Function Einstellung(Abschnitt As String, Schluessel As String) As String
            Dim Datei As String = IO.Path.Combine(Path, "PCDLRN.ini")
            If Not File.Exists(Datei) Then Return Nothing
            Dim Aktuell As String = ""
            For Each Zeile As String In File.ReadAllLines(Datei)
                Zeile = Zeile.Trim()
                If Zeile.StartsWith("[") Then
                    Aktuell = Zeile.Trim("["c, "]"c)
                ElseIf Zeile.Contains("=") AndAlso String.Equals(Aktuell, Abschnitt, StringComparison.OrdinalIgnoreCase) AndAlso
                       String.Equals(Zeile.Split("="c)(0).Trim(), Schluessel, StringComparison.OrdinalIgnoreCase) Then
                    Return Zeile.Substring(Zeile.IndexOf("="c) + 1).Trim()
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>Ereignisse des Hosts; ausgelöst im Thread dessen, der die Ausführung anstößt.</summary>
    Public Class ApplicationObjectEvents
        Public Event OnStartExecution(PartProg As PartProgram)
        Public Event OnObjectAboutToExecute(PartProg As PartProgram, Cmd As Command)
        Public Event OnObjectExecuted(PartProg As PartProgram, Cmd As Command)
        Public Event OnEndExecution(PartProg As PartProgram, TerminationType As Integer)
        Public Event OnPCDMessageBoxOpen(Box As PCDMessageBox)
        Public Event OnPCDMessageBoxClose(Box As PCDMessageBox, PushedBtnID As Integer)
        Public Event OnCommentInputDialogOpen(Dialog As CommentInputDialog)
        Public Event OnCommentInputDialogClose(Dialog As CommentInputDialog, PushedBtnID As Integer)
        Public Event OnUpdateStatusMessage(Msg As String)
        ' Von den Fenster-Dialogen des Hosts hat der Platzhalter nur den Ausführungsdialog; das zweite
        ' Ereignis wird daher nie ausgelöst.
        Public Event OnOpenRemotePanelDialog(PartProg As PartProgram, DialogId As Integer, hWnd As Integer, Message As String, BtnId1 As Integer, BtnId2 As Integer, BtnId3 As Integer, BtnId4 As Integer, DefaultBtn As Integer)
        Public Event OnOpenRemotePanelDialog2(PartProg As PartProgram, DialogId As Integer, hWnd As Integer, Message As String, BtnId1 As Integer, BtnId2 As Integer, BtnId3 As Integer, BtnId4 As Integer, BtnId5 As Integer, DefaultBtn As Integer)

        Friend Sub Start(PartProg As PartProgram)
            RaiseEvent OnStartExecution(PartProg)
        End Sub

        Friend Sub AusfuehrungsdialogAuf(PartProg As PartProgram, hWnd As Integer)
            RaiseEvent OnOpenRemotePanelDialog(PartProg, PartProgram.AUSFUEHRUNGSDIALOG, hWnd, "", PartProgram.KNOPF_ABBRECHEN, PartProgram.KNOPF_WEITER, PartProgram.KNOPF_ANHALTEN, PartProgram.KNOPF_TREFFER_LOESCHEN, PartProgram.KNOPF_WEITER)
        End Sub

        Friend Sub Vorher(PartProg As PartProgram, Cmd As Command)
            RaiseEvent OnObjectAboutToExecute(PartProg, Cmd)
        End Sub

        Friend Sub Nachher(PartProg As PartProgram, Cmd As Command)
            RaiseEvent OnObjectExecuted(PartProg, Cmd)
        End Sub

        Friend Sub Ende(PartProg As PartProgram, TerminationType As Integer)
            RaiseEvent OnEndExecution(PartProg, TerminationType)
        End Sub

        Friend Sub DialogAuf(Dialog As Object)
            If TypeOf Dialog Is PCDMessageBox Then RaiseEvent OnPCDMessageBoxOpen(Dialog) Else RaiseEvent OnCommentInputDialogOpen(Dialog)
        End Sub

        Friend Sub DialogZu(Dialog As Object, PushedBtnID As Integer)
            If TypeOf Dialog Is PCDMessageBox Then RaiseEvent OnPCDMessageBoxClose(Dialog, PushedBtnID) Else RaiseEvent OnCommentInputDialogClose(Dialog, PushedBtnID)
        End Sub

        Friend Sub Status(Msg As String)
            RaiseEvent OnUpdateStatusMessage(Msg)
        End Sub
    End Class

    Public Class Machine
        Public Event ErrorMsg(Msg As String, ErrorType As Integer)

        Friend Sub Fehler(Msg As String, ErrorType As Integer)
            RaiseEvent ErrorMsg(Msg, ErrorType)
        End Sub
    End Class

    Public Class PartPrograms

        Friend ReadOnly Liste As New List(Of PartProgram)

        Friend ReadOnly Property Aktiv As PartProgram
            Get
                Return Liste.LastOrDefault()
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Liste.Count
            End Get
        End Property

        ''' <summary>Liest die Datei und macht sie zum aktiven Messprogramm; Nothing, wenn es sie nicht gibt.</summary>
        Public Function Open(Datei As String, Maschine As String) As PartProgram
            If Not File.Exists(Datei) Then Return Nothing
            Dim Programm As New PartProgram(Me, Datei)
            Programm.Commands.Laden(File.ReadAllLines(Datei))
            Liste.Add(Programm)
            Return Programm
        End Function

        ''' <summary>Legt ein leeres Messprogramm an (die Datei wird gleich geschrieben) und macht es aktiv.</summary>
        Public Function Add(Datei As String, Einheit As UNITTYPE, Maschine As String, Taster As String) As PartProgram
            Dim Programm As New PartProgram(Me, Datei)
            Programm.Save()
            Liste.Add(Programm)
            Return Programm
        End Function

        Public Sub CloseAll()
            For Each Programm As PartProgram In Liste.ToList()
                Programm.Close()
            Next
        End Sub

    End Class

    Public Class PartProgram

        Private ReadOnly mProgramme As PartPrograms
        Private mDatei As String
        Private mGeschlossen As Boolean

        Public ReadOnly Property Commands As New Commands
        Public ReadOnly Property OldBasic As New OldBasic(Me)
        Public ReadOnly Property EditWindow As New EditWindow
        Public ReadOnly Property ActiveMachine As New Machine

        ' Ablauf der Ausführung
        Private mPos As Integer                  ' 1-basierte Stelle des nächsten Befehls
        Private mLaeuft As Boolean
        Private mImBefehl As Boolean             ' True, solange ein Befehl gerade ausgeführt wird
        Private mDialog As Object                ' offener Dialog, auf dessen Knopf der Lauf wartet
        Private ReadOnly mSchleifen As New Dictionary(Of Command, Integer)   ' LOOP_START -> Durchlauf
        Private mAngehalten As Boolean           ' im Ausführungsdialog angehalten
        Private mHandle As Integer               ' Handle des offenen Ausführungsdialogs

        ' Ausführungsdialog: Dialog-ID, Knöpfe, die offenen Dialoge nach Handle
        Friend Const AUSFUEHRUNGSDIALOG As Integer = 338
        Friend Const KNOPF_ABBRECHEN As Integer = 1001, KNOPF_WEITER As Integer = 1002, KNOPF_ANHALTEN As Integer = 1003, KNOPF_TREFFER_LOESCHEN As Integer = 1004
        Friend Shared ReadOnly Ausfuehrungsdialoge As New Dictionary(Of Integer, PartProgram)
        Private Shared LetztesHandle As Integer = &H10000

        Friend Sub New(Programme As PartPrograms, Datei As String)
            mProgramme = Programme
            mDatei = Datei
        End Sub

        ''' <summary>Dateiname mit Endung; "" nach Close.</summary>
        Public ReadOnly Property Name As String
            Get
                Return If(mGeschlossen, "", IO.Path.GetFileName(mDatei))
            End Get
        End Property

        ''' <summary>Ordner der Datei, mit Trennzeichen am Ende.</summary>
        Public ReadOnly Property Path As String
            Get
                Return IO.Path.GetDirectoryName(IO.Path.GetFullPath(mDatei)) & IO.Path.DirectorySeparatorChar
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                Return mDatei
            End Get
        End Property

        Public ReadOnly Property PartName As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(mDatei)
            End Get
        End Property

        Public Function Save() As Boolean
            File.WriteAllLines(mDatei, Commands.Zeilen())
            Return True
        End Function

        ''' <summary>Speichert unter Datei; das Programm heißt danach so. Schema und Schalter ändern nichts.</summary>
        Public Function SaveAs3(Datei As String, Schema As String, Schalter As Boolean) As Boolean
            mDatei = Datei
            Return Save()
        End Function

        Public Function GetAvailableSchemasForSaveAs(Schalter As Boolean) As String()
            Return {New Application().VersionString}
        End Function

        ''' <summary>Schließt das Programm ohne zu speichern.</summary>
        Public Function Close() As Boolean
            mGeschlossen = True
            mLaeuft = False
            Ausfuehrungsdialoge.Remove(mHandle)
            Return mProgramme.Liste.Remove(Me)
        End Function

        Public Sub Quit()
            Close()
        End Sub

        ''' <summary>Startet die Ausführung (siehe Kopf der Datei).</summary>
        Public Function AsyncExecute() As Boolean
            mPos = 1
            mLaeuft = True
            mDialog = Nothing
            mSchleifen.Clear()
            mAngehalten = False
            Application.Ereignisse.Start(Me)
            LetztesHandle += 4
            mHandle = LetztesHandle
            Ausfuehrungsdialoge(mHandle) = Me
            Application.Ereignisse.AusfuehrungsdialogAuf(Me, mHandle)
            Weiter()
            Return True
        End Function

        ''' <summary>Führt Befehle aus, bis das Programm zu Ende ist oder ein Dialog auf einen Knopf wartet.</summary>
        Private Sub Weiter()
            Do While mLaeuft AndAlso mDialog Is Nothing AndAlso Not mAngehalten
                If mPos > Commands.Count Then
                    Beenden(1)
                    Exit Do
                End If
                Dim Cmd As Command = Commands.Item(mPos)
                mPos += 1
                If Not Cmd.Marked Then Continue Do
                Commands.CurrentCommand = Cmd
                Application.Ereignisse.Vorher(Me, Cmd)
                mImBefehl = True
                Ausfuehren(Cmd)
                mImBefehl = False
                If mLaeuft AndAlso mDialog Is Nothing Then Application.Ereignisse.Nachher(Me, Cmd)
            Loop
        End Sub

        Private Sub Ausfuehren(Cmd As Command)
            Select Case Cmd.Type
                Case OBTYPE.SET_COMMENT
                    Dim Text As String = Cmd.GetText(ENUM_FIELD_TYPES.COMMENT_FIELD, 1)
                    Select Case CInt(Cmd.GetNumber(ENUM_FIELD_TYPES.COMMENT_TYPE))
                        Case 1 : DialogOeffnen(New PCDMessageBox(Me, Cmd, Text, ENUM_BUTTON_TYPE.BUTTON_TYPE_OK, ENUM_BUTTON_TYPE.BUTTON_TYPE_CANCEL))
                        Case 2 : Application.Ereignisse.Status(Text)
                        Case 3 : DialogOeffnen(New CommentInputDialog(Me, Cmd, Text))
                        Case 5 : DialogOeffnen(New PCDMessageBox(Me, Cmd, Text, ENUM_BUTTON_TYPE.BUTTON_TYPE_YES, ENUM_BUTTON_TYPE.BUTTON_TYPE_NO))
                    End Select
                Case OBTYPE.MACHINE_ERROR
                    ActiveMachine.Fehler(Cmd.GetText(ENUM_FIELD_TYPES.COMMENT_FIELD, 1), CInt(Cmd.GetNumber(ENUM_FIELD_TYPES.COMMENT_TYPE)))
                Case OBTYPE.GOTO_COMMAND
                    For i As Integer = 1 To Commands.Count
                        If Commands.Item(i).Type = OBTYPE.LABEL_CMD AndAlso String.Equals(Commands.Item(i).ID, Cmd.GetText(ENUM_FIELD_TYPES.LABEL_ID, 0), StringComparison.OrdinalIgnoreCase) Then
                            mPos = i
                            Exit For
                        End If
                    Next
                Case OBTYPE.LOOP_START
                    If Not mSchleifen.ContainsKey(Cmd) Then mSchleifen(Cmd) = 1
                Case OBTYPE.LOOP_END
                    ' Das passende LOOP_START rückwärts suchen (innere Schleifen überspringen).
                    Dim Tiefe As Integer = 0
                    For i As Integer = mPos - 2 To 1 Step -1
                        Dim Anfang As Command = Commands.Item(i)
                        If Anfang.Type = OBTYPE.LOOP_END Then Tiefe += 1
                        If Anfang.Type = OBTYPE.LOOP_START Then
                            If Tiefe = 0 Then
                                Dim Lauf As Integer
                                mSchleifen.TryGetValue(Anfang, Lauf)
                                If Lauf < Durchlaeufe(Anfang) Then
                                    mSchleifen(Anfang) = Lauf + 1
                                    mPos = i + 1
                                Else
                                    mSchleifen.Remove(Anfang)
                                End If
                                Exit For
                            End If
                            Tiefe -= 1
                        End If
                    Next
            End Select
        End Sub

        ''' <summary>END_NUM - START_NUM + 1, weniger einem je übersprungenem Wert (SKIP_NUM#1, #2, ...).</summary>
        Private Function Durchlaeufe(Anfang As Command) As Integer
            Dim Anzahl As Integer = CInt(Anfang.GetNumber(ENUM_FIELD_TYPES.END_NUM) - Anfang.GetNumber(ENUM_FIELD_TYPES.START_NUM)) + 1
            Dim n As Integer = 1
            Do While Anfang.GetText(ENUM_FIELD_TYPES.SKIP_NUM, n) <> ""
                Anzahl -= 1
                n += 1
            Loop
            Return Anzahl
        End Function

        Private Sub DialogOeffnen(Dialog As Object)
            mDialog = Dialog
            Application.Ereignisse.DialogAuf(Dialog)
        End Sub

        ''' <summary>
        ''' Ein Knopf des offenen Dialogs wurde gedrückt: Close-Ereignis, dann geht der Lauf weiter
        ''' (Abbrechen beendet ihn mit 2). Kommt der Knopf noch im Open-Ereignis, läuft Weiter selbst fort.
        ''' </summary>
        Friend Function Antworten(Dialog As Object, Knopf As ENUM_BUTTON_TYPE) As Boolean
            If Dialog IsNot mDialog Then Return False
            mDialog = Nothing
            Application.Ereignisse.DialogZu(Dialog, Knopf)
            If Knopf = ENUM_BUTTON_TYPE.BUTTON_TYPE_CANCEL Then
                Beenden(2)
            ElseIf Not mImBefehl Then
                Application.Ereignisse.Nachher(Me, Commands.CurrentCommand)
                Weiter()
            End If
            Return True
        End Function

        ''' <summary>Ein Knopf des Ausführungsdialogs wurde gedrückt (Wirkung im Kopf der Datei).</summary>
        Friend Sub Ausfuehrungsknopf(Knopf As Integer)
            Select Case Knopf
                Case KNOPF_ABBRECHEN
                    If mDialog IsNot Nothing Then Antworten(mDialog, ENUM_BUTTON_TYPE.BUTTON_TYPE_CANCEL) Else Beenden(2)
                Case KNOPF_ANHALTEN
                    mAngehalten = True
                Case KNOPF_WEITER
                    If mAngehalten Then
                        mAngehalten = False
                        If Not mImBefehl Then Weiter()
                    End If
            End Select
        End Sub

        Private Sub Beenden(Art As Integer)
            mLaeuft = False
            Ausfuehrungsdialoge.Remove(mHandle)
            Application.Ereignisse.Ende(Me, Art)
        End Sub

    End Class

    Public Class OldBasic
        Private ReadOnly mProgramm As PartProgram

        Friend Sub New(Programm As PartProgram)
            mProgramm = Programm
        End Sub

        ''' <summary>Anzahl der markierten Abmessungen außer Toleranz.</summary>
        Public Function GetDimOutTol() As Integer
            Dim Anzahl As Integer = 0
            For i As Integer = 1 To mProgramm.Commands.Count
                Dim Cmd As Command = mProgramm.Commands.Item(i)
                If Cmd.Type = OBTYPE.DIMENSION AndAlso Cmd.Marked Then
                    Dim Soll As Double = Cmd.GetNumber(ENUM_FIELD_TYPES.NOMINAL)
                    Dim Ist As Double = Cmd.GetNumber(ENUM_FIELD_TYPES.MEASURED)
                    If Ist > Soll + Cmd.GetNumber(ENUM_FIELD_TYPES.PLUS_TOL) OrElse Ist < Soll - Cmd.GetNumber(ENUM_FIELD_TYPES.MINUS_TOL) Then Anzahl += 1
                End If
            Next
            Return Anzahl
        End Function
    End Class

    Public Class EditWindow
        Public Property Visible As Boolean = True

        ' Das Bearbeitungsfenster des Platzhalters zeigt nichts an; der Befehlsmodus ändert nichts.
        Public Sub CommandMode()
        End Sub
    End Class

    Public Class Commands

        Private ReadOnly mListe As New List(Of Command)
        Private mEinfuegenNach As Command

        Public ReadOnly Property Count As Integer
            Get
                Return mListe.Count
            End Get
        End Property

        ''' <summary>Befehl an Stelle Index (1-basiert).</summary>
        Public Function Item(Index As Integer) As Command
            Return mListe(Index - 1)
        End Function

        ''' <summary>Erster Befehl mit dieser ID (ohne Groß-/Kleinschreibung), sonst Nothing.</summary>
        Public Function Item(ID As String) As Command
            Return mListe.FirstOrDefault(Function(c) String.Equals(c.ID, ID, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property LastCommand As Command
            Get
                Return mListe.LastOrDefault()
            End Get
        End Property

        ''' <summary>Der gerade ausgeführte Befehl.</summary>
        Public Property CurrentCommand As Command

        ''' <summary>Neue Befehle kommen hinter Cmd.</summary>
        Public Function InsertionPointAfter(Cmd As Command) As Boolean
            mEinfuegenNach = Cmd
            Return True
        End Function

        ''' <summary>
        ''' Fügt einen markierten Befehl hinter der Einfügestelle ein (ohne Einfügestelle am Ende);
        ''' er wird selbst zur Einfügestelle, so kommen mehrere Add in ihrer Reihenfolge ins Programm.
        ''' </summary>
        Public Function Add(Typ As OBTYPE, AutoPosition As Boolean) As Command
            Dim Cmd As New Command(Typ)
            mListe.Insert(If(mEinfuegenNach Is Nothing, mListe.Count, mListe.IndexOf(mEinfuegenNach) + 1), Cmd)
            mEinfuegenNach = Cmd
            Return Cmd
        End Function

        ' Kurzformen der Datei und ihre Befehlsarten
        Private Shared ReadOnly Kurzformen As New Dictionary(Of String, OBTYPE)(StringComparer.OrdinalIgnoreCase) From {
            {"ASSIGN", OBTYPE.ASSIGNMENT}, {"COMMENT", OBTYPE.SET_COMMENT}, {"DIM", OBTYPE.DIMENSION}, {"ERROR", OBTYPE.MACHINE_ERROR}}
        Private Shared ReadOnly KommentarArten() As String = {"", "OPER", "REPT", "INPUT", "DOC", "YESNO"}

        ''' <summary>Liest die Zeilen einer Messprogramm-Datei (Format im Kopf der Datei).</summary>
        Friend Sub Laden(Zeilen As IEnumerable(Of String))
            For Each Zeile As String In Zeilen.Select(Function(z) z.Trim()).Where(Function(z) z <> "")
                Dim Markiert As Boolean = Not Zeile.StartsWith("~")
                If Not Markiert Then Zeile = Zeile.Substring(1)
                Dim Name As String = Zeile.Split("/"c)(0).Trim()
                Dim Rest As String = If(Zeile.Contains("/"), Zeile.Substring(Zeile.IndexOf("/"c) + 1), "")
                Dim Typ As OBTYPE = OBTYPE.UNKNOWN_OBTYPE
                If Not Kurzformen.TryGetValue(Name, Typ) Then [Enum].TryParse(Name, True, Typ)
                Dim Cmd As New Command(Typ) With {.Marked = Markiert}
                Select Case Typ
                    Case OBTYPE.UNKNOWN_OBTYPE
                        Cmd.Zeile = Zeile
                    Case OBTYPE.ASSIGNMENT
                        Dim Teile() As String = Rest.Split({"="c}, 2)
                        Cmd.PutText(Teile(0).Trim(), ENUM_FIELD_TYPES.DEST_EXPR)
                        Cmd.PutText(If(Teile.Length > 1, Teile(1).Trim(), ""), ENUM_FIELD_TYPES.SRC_EXPR)
                    Case OBTYPE.SET_COMMENT, OBTYPE.MACHINE_ERROR
                        Dim Teile() As String = Rest.Split({","c}, 2)
                        Dim Art As String = Teile(0).Trim().ToUpper()
                        Cmd.PutText(If(Typ = OBTYPE.SET_COMMENT, CStr(Array.IndexOf(KommentarArten, Art)), Art), ENUM_FIELD_TYPES.COMMENT_TYPE)
                        Cmd.PutText(If(Teile.Length > 1, Teile(1), ""), ENUM_FIELD_TYPES.COMMENT_FIELD, 1)
                    Case Else
                        For Each Feld As String In Regex.Split(Rest, ",(?=\s*[A-Za-z_]+(?:#\d+)?\s*=)").Where(Function(f) f.Contains("="))
                            Cmd.Felder(Feld.Substring(0, Feld.IndexOf("="c)).Trim().ToUpper()) = Feld.Substring(Feld.IndexOf("="c) + 1)
                        Next
                End Select
                mListe.Add(Cmd)
            Next
        End Sub

        ''' <summary>Die Befehle als Zeilen der Messprogramm-Datei.</summary>
        Friend Function Zeilen() As List(Of String)
            Return mListe.Select(Function(Cmd) If(Cmd.Marked, "", "~") & Zeile(Cmd)).ToList()
        End Function

        Private Shared Function Zeile(Cmd As Command) As String
            Select Case Cmd.Type
                Case OBTYPE.UNKNOWN_OBTYPE
                    Return Cmd.Zeile
                Case OBTYPE.ASSIGNMENT
                    Return "ASSIGN/" & Cmd.GetText(ENUM_FIELD_TYPES.DEST_EXPR, 0) & "=" & Cmd.GetText(ENUM_FIELD_TYPES.SRC_EXPR, 0)
                Case OBTYPE.SET_COMMENT
                    Return "COMMENT/" & KommentarArten(CInt(Cmd.GetNumber(ENUM_FIELD_TYPES.COMMENT_TYPE))) & "," & Cmd.GetText(ENUM_FIELD_TYPES.COMMENT_FIELD, 1)
                Case OBTYPE.MACHINE_ERROR
                    Return "ERROR/" & Cmd.GetText(ENUM_FIELD_TYPES.COMMENT_TYPE, 0) & "," & Cmd.GetText(ENUM_FIELD_TYPES.COMMENT_FIELD, 1)
                Case Else
                    Return If(Cmd.Type = OBTYPE.DIMENSION, "DIM", Cmd.Type.ToString()) & "/" & String.Join(",", Cmd.Felder.Select(Function(f) f.Key & "=" & f.Value))
            End Select
        End Function

    End Class

    Public Class Command

        ''' <summary>Felder des Befehls: Schlüssel "FELD" (Index 0) oder "FELD#n".</summary>
        Friend ReadOnly Felder As New Dictionary(Of String, String)
        Friend Zeile As String          ' unbekannte Zeile, unverändert
        Friend Eingabe As String = ""   ' Antwort eines Kommentars (Comment.Input)

        Friend Sub New(Typ As OBTYPE)
            Type = Typ
        End Sub

        Public ReadOnly Property Type As OBTYPE

        ''' <summary>Nur markierte Befehle werden ausgeführt.</summary>
        Public Property Marked As Boolean = True

        Public ReadOnly Property ID As String
            Get
                Return GetText(ENUM_FIELD_TYPES.ID, 0)
            End Get
        End Property

        Public ReadOnly Property IsFlowControl As Boolean
            Get
                Return {OBTYPE.ASSIGNMENT, OBTYPE.GOTO_COMMAND, OBTYPE.LABEL_CMD, OBTYPE.LOOP_START, OBTYPE.LOOP_END}.Contains(Type)
            End Get
        End Property

        Public ReadOnly Property FlowControlCommand As FlowControlCmd
            Get
                Return New FlowControlCmd(Me)
            End Get
        End Property

        Public ReadOnly Property CommentCommand As Comment
            Get
                Return New Comment(Me)
            End Get
        End Property

        Private Shared Function Schluessel(Feld As ENUM_FIELD_TYPES, Index As Integer) As String
            Return Feld.ToString() & If(Index = 0, "", "#" & Index)
        End Function

        Public Function PutText(Text As String, Feld As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Boolean
            Felder(Schluessel(Feld, Index)) = Text
            Return True
        End Function

        ''' <summary>Ein Ausdruck wird wie ein Text abgelegt (er wird nicht ausgewertet).</summary>
        Public Function SetExpression(Text As String, Feld As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Boolean
            Return PutText(Text, Feld, Index)
        End Function

        ''' <summary>Wählt den Eintrag Nummer einer Auswahl (1, 2, ...); abgelegt als Zahl.</summary>
        Public Function SetToggleString(Nummer As Integer, Feld As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Boolean
            Return PutText(CStr(Nummer), Feld, Index)
        End Function

        ''' <summary>Text des Feldes, "" wenn es nicht gesetzt ist.</summary>
        Public Function GetText(Feld As ENUM_FIELD_TYPES, Index As Integer) As String
            Dim Text As String = ""
            Felder.TryGetValue(Schluessel(Feld, Index), Text)
            Return Text
        End Function

        ''' <summary>Zahl des Feldes (mit Punkt als Dezimalzeichen), 0 wenn es nicht gesetzt ist.</summary>
        Public Function GetNumber(Feld As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Double
            Return Val(GetText(Feld, Index))
        End Function

        ' Der Platzhalter zeichnet nichts.
        Public Sub ReDraw()
        End Sub

    End Class

    ''' <summary>Sicht auf einen Befehl als Ablaufbefehl; bei ASSIGN links DEST_EXPR, rechts SRC_EXPR.</summary>
    Public Class FlowControlCmd
        Private ReadOnly mCmd As Command

        Friend Sub New(Cmd As Command)
            mCmd = Cmd
        End Sub

        Public Function GetLeftSideOfExpression() As String
            Return mCmd.GetText(ENUM_FIELD_TYPES.DEST_EXPR, 0)
        End Function

        Public Function GetRightSideOfExpression() As String
            Return mCmd.GetText(ENUM_FIELD_TYPES.SRC_EXPR, 0)
        End Function

        Public Function SetRightSideOfAssignment(Ausdruck As String) As Boolean
            Return mCmd.PutText(Ausdruck, ENUM_FIELD_TYPES.SRC_EXPR)
        End Function
    End Class

    ''' <summary>Sicht auf einen Befehl als Kommentar.</summary>
    Public Class Comment
        Private ReadOnly mCmd As Command

        Friend Sub New(Cmd As Command)
            mCmd = Cmd
        End Sub

        ''' <summary>Die Antwort des Kommentars (Eingabe bzw. "YES"/"NO"), "" vor der ersten Antwort.</summary>
        Public ReadOnly Property Input As String
            Get
                Return mCmd.Eingabe
            End Get
        End Property
    End Class

    ''' <summary>Meldung des Hosts (COMMENT/OPER und COMMENT/YESNO); der Lauf wartet auf einen Knopf.</summary>
    Public Class PCDMessageBox
        Public Caption As String
        Public Message As String
        Private ReadOnly mProgramm As PartProgram
        Private ReadOnly mCmd As Command
        Private ReadOnly mKnoepfe() As ENUM_BUTTON_TYPE

        Friend Sub New(Programm As PartProgram, Cmd As Command, Text As String, ParamArray Knoepfe() As ENUM_BUTTON_TYPE)
            mProgramm = Programm
            mCmd = Cmd
            mKnoepfe = Knoepfe
            Caption = Programm.Name
            Message = Text
        End Sub

        Public Function HasButton(Knopf As ENUM_BUTTON_TYPE) As Boolean
            Return mKnoepfe.Contains(Knopf)
        End Function

        Public Function PressButton(Knopf As ENUM_BUTTON_TYPE) As ENUM_PRESS_BUTTON_RESULTS
            If Not HasButton(Knopf) Then Return ENUM_PRESS_BUTTON_RESULTS.BUTTON_NOT_FOUND
            If Knopf = ENUM_BUTTON_TYPE.BUTTON_TYPE_YES OrElse Knopf = ENUM_BUTTON_TYPE.BUTTON_TYPE_NO Then mCmd.Eingabe = If(Knopf = ENUM_BUTTON_TYPE.BUTTON_TYPE_YES, "YES", "NO")
            Return If(mProgramm.Antworten(Me, Knopf), ENUM_PRESS_BUTTON_RESULTS.BUTTON_PRESSED, ENUM_PRESS_BUTTON_RESULTS.BUTTON_NOT_FOUND)
        End Function
    End Class

    ''' <summary>Eingabedialog eines Kommentars (COMMENT/INPUT); der Lauf wartet auf OK oder Abbrechen.</summary>
    Public Class CommentInputDialog
        Public Message As String
        Private ReadOnly mProgramm As PartProgram
        Private ReadOnly mCmd As Command
        Private mText As String = ""

        Friend Sub New(Programm As PartProgram, Cmd As Command, Text As String)
            mProgramm = Programm
            mCmd = Cmd
            Message = Text
        End Sub

        Public Function SetInputText(Text As String) As Boolean
            mText = Text
            Return True
        End Function

        ''' <summary>Übernimmt den eingegebenen Text als Antwort des Kommentars.</summary>
        Public Function PressOKButton() As Boolean
            mCmd.Eingabe = mText
            Return mProgramm.Antworten(Me, ENUM_BUTTON_TYPE.BUTTON_TYPE_OK)
        End Function

        Public Function PressCancelButton() As Boolean
            Return mProgramm.Antworten(Me, ENUM_BUTTON_TYPE.BUTTON_TYPE_CANCEL)
        End Function
    End Class

    ' Nur als Typen benutzt (Felder der Struktur PCD_).
    Public Class DimensionCmd
    End Class

    Public Class ExecutionWindow
    End Class

End Namespace
