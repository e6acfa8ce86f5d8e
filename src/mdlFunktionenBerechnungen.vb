Imports System.IO
Imports System.Reflection

''' <summary>
''' Allgemeine Funktionen: Debugdatei, cfg-Datei lesen, Fenster schließen, DataGridView Farben und
''' Bilder in Zellen, Größen für Fenster und Bilder.
''' </summary>
Partial Module mdlFunktionenBerechnungen

#Region "Debugdatei"

    ''' <summary>
    ''' Schreibt Text (meist ex.StackTrace) mit Datum und Uhrzeit als Eintrag in die Debugdatei
    ''' LogFileName (OperatorInterface.log, beim Start in MoveAllUserSettingsFolder festgelegt),
    ''' aber nur im DebugMode (Startargument /debug, LOG oder LOGGING). Schreiben = False schreibt
    ''' nichts. Die Datei wird für jeden Eintrag geöffnet und gleich wieder geschlossen, auch bei
    ''' Schliessen = False: WriteLogFile schreibt in dieselbe Datei, und eine offen gehaltene Datei
    ''' würde dessen Einträge sperren. Ohne LogFileName wird nichts geschrieben. Fehler beim
    ''' Schreiben werden verschluckt, damit ein Fehler in der Fehlerbehandlung den Aufrufer nicht
    ''' unterbricht.
    ''' </summary>
    Public Sub DebugdateiSchreibenUndSchliessen(ByVal Text As String, Optional ByVal Schreiben As Boolean = True, Optional ByVal Schliessen As Boolean = True)
        Try
            If DebugMode AndAlso Schreiben AndAlso Not String.IsNullOrEmpty(LogFileName) Then
                Using Debugdatei As New StreamWriter(New FileStream(LogFileName, FileMode.Append, FileAccess.Write, FileShare.ReadWrite))
                    Debugdatei.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & Text)
                End Using
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Cfg-Datei"

    ''' <summary>
    ''' Liest die Konfigurationsdatei eines Programms (geschrieben von FrmPalettenlaufKonfigurieren):
    ''' [Variablen] und [Bereiche] mit Zeilen NAME oder NAME=Kommentar, unter [Bild] der Bildpfad und
    ''' unter [Additional values] die Zusatzwerte der Zeilen. Füllt PalettenDeklarierteVariablen,
    ''' PalettenDeklarierteBereiche und PP_Bild. Die Zusatzwerte gehören über ihre Nummer (_0, _1,
    ''' ...) zum n-ten Eintrag.
    ''' </summary>
    Public Sub CfgDateiLesen(ByVal Dateiname As String)
        Try
            Dim Variablen As New List(Of Variablen_)
            Dim Bereiche As New List(Of Variablen_)
            Dim Zusatzwerte As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim Bild As String = ""
            Dim Abschnitt As String = ""

            For Each Zeile As String In File.ReadAllLines(Dateiname)
                Dim Eintrag As String = Zeile.Trim
                If Eintrag.StartsWith("[") AndAlso Eintrag.EndsWith("]") Then
                    Abschnitt = Eintrag.Substring(1, Eintrag.Length - 2).Trim.ToUpper
                    Continue For
                End If

                Select Case Abschnitt
                    Case "VARIABLEN", "BEREICHE"
                        If Eintrag = "" Then Continue For
                        Dim Element As New Variablen_
                        Dim Pos As Integer = Eintrag.IndexOf("="c)
                        If Pos < 0 Then
                            Element.Name = Eintrag
                            Element.Kommentar = ""
                        Else
                            Element.Name = Eintrag.Substring(0, Pos).Trim
                            Element.Kommentar = Eintrag.Substring(Pos + 1)
                        End If
                        Element.VorauswahlString = ""
                        If Abschnitt = "VARIABLEN" Then Variablen.Add(Element) Else Bereiche.Add(Element)
                    Case "BILD"
                        ' Nur die erste Zeile unter [Bild] ist der Pfad.
                        If Bild = "" Then Bild = Eintrag
                    Case "ADDITIONAL VALUES"
                        Dim Pos As Integer = Eintrag.IndexOf("="c)
                        If Pos > 0 Then Zusatzwerte(Eintrag.Substring(0, Pos).Trim) = Eintrag.Substring(Pos + 1).Trim
                End Select
            Next

            For i As Integer = 0 To Variablen.Count - 1
                Dim Element As Variablen_ = Variablen(i)
                Dim Wert As String = Nothing
                If Zusatzwerte.TryGetValue("ProgrammVariable_VordefinierteEintraege_" & i, Wert) Then Element.VorauswahlString = Wert
                If Zusatzwerte.TryGetValue("ProgrammVariable_EintraegeNullen_" & i, Wert) Then Element.BeimStartNullen = CfgWahr(Wert)
                If Zusatzwerte.TryGetValue("ProgrammVariable_AlleGleich_" & i, Wert) Then Element.ForAll = CfgWahr(Wert)
                Variablen(i) = Element
            Next
            For i As Integer = 0 To Bereiche.Count - 1
                Dim Element As Variablen_ = Bereiche(i)
                Dim Wert As String = Nothing
                If Zusatzwerte.TryGetValue("ProgrammBereiche_EintraegeNullen_" & i, Wert) Then Element.BeimStartNullen = CfgWahr(Wert)
                Bereiche(i) = Element
            Next

            PalettenDeklarierteVariablen = Variablen.ToArray
            PalettenDeklarierteBereiche = Bereiche.ToArray
            PP_Bild = Bild

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' "True"/"Wahr" (jede Schreibweise) und Zahlen ungleich 0 gelten als wahr.
    ''' </summary>
    Private Function CfgWahr(ByVal Wert As String) As Boolean
        Select Case Wert.Trim.ToLower
            Case "true", "wahr"
                Return True
            Case "false", "falsch", ""
                Return False
            Case Else
                Return IsNumeric(Wert) AndAlso Val(Wert) <> 0
        End Select
    End Function

#End Region

#Region "Fenster und Controls"

    ''' <summary>
    ''' Schaltet die geschützte Eigenschaft DoubleBuffered eines Controls (z.B. DataGridView) um,
    ''' damit es beim Scrollen und Füllen nicht flackert.
    ''' </summary>
    Public Sub DoubleBuffered(ByVal Ctrl As Control, ByVal Einschalten As Boolean)
        Try
            Dim Eigenschaft As PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
            Eigenschaft.SetValue(Ctrl, Einschalten, Nothing)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sucht Fenster mit genau diesem Titel und schließt sie: eigene Formulare (z.B. die Anzeige der
    ''' noch offenen Prozesse) und Hauptfenster anderer Prozesse. Gibt True zurück, wenn eines
    ''' gefunden wurde.
    ''' </summary>
    Public Function NachFensterSuchenUndSchliessen(ByVal Fenstertitel As String) As Boolean
        Dim Gefunden As Boolean = False
        Try
            For Each Formular As Form In Application.OpenForms.Cast(Of Form).ToList
                If Formular.Text = Fenstertitel Then
                    Formular.Close()
                    Gefunden = True
                End If
            Next

            Dim EigeneId As Integer = Process.GetCurrentProcess.Id
            For Each Prozess As Process In Process.GetProcesses
                Try
                    If Prozess.Id <> EigeneId AndAlso Prozess.MainWindowTitle = Fenstertitel Then
                        Prozess.CloseMainWindow()
                        Gefunden = True
                    End If
                Catch
                    ' Prozesse ohne Zugriffsrecht werden übergangen.
                End Try
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return Gefunden
    End Function

#End Region

#Region "DataGridView"

    ''' <summary>
    ''' Gibt einem DataGridView die Farben der Anwendung: dunkler Hintergrund, weiße Schrift, Kopf-
    ''' zeilen ohne Windows-Stil. Gibt True zurück, wenn alles gesetzt wurde.
    ''' </summary>
    Public Function SetDataGridViewColorsFormats(ByVal dgv As DataGridView) As Boolean
        Try
            Dim Hintergrund As Color = Color.FromArgb(19, 46, 53)
            Dim Zelle As Color = Color.FromArgb(31, 56, 63)
            Dim Markiert As Color = Color.FromArgb(63, 83, 90)

            With dgv
                .BorderStyle = BorderStyle.None
                .BackgroundColor = Hintergrund
                .GridColor = Markiert
                .EnableHeadersVisualStyles = False

                .ColumnHeadersDefaultCellStyle.BackColor = Hintergrund
                .ColumnHeadersDefaultCellStyle.ForeColor = Color.White
                .ColumnHeadersDefaultCellStyle.SelectionBackColor = Hintergrund
                .ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White

                .RowHeadersDefaultCellStyle.BackColor = Hintergrund
                .RowHeadersDefaultCellStyle.ForeColor = Color.White
                .RowHeadersDefaultCellStyle.SelectionBackColor = Markiert
                .RowHeadersDefaultCellStyle.SelectionForeColor = Color.White

                .DefaultCellStyle.BackColor = Zelle
                .DefaultCellStyle.ForeColor = Color.White
                .DefaultCellStyle.SelectionBackColor = Markiert
                .DefaultCellStyle.SelectionForeColor = Color.White
            End With
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Lädt das Bild aus der Datei und setzt es als Wert der Zelle (Spalte, Zeile). Das Bild wird
    ''' kopiert, die Datei bleibt also nicht gesperrt. Das alte Bild der Zelle wird nicht
    ''' freigegeben, weil Aufrufer es sich merken (z.B. FixturePicturePalettenlauf). Gibt False
    ''' zurück, wenn die Datei fehlt oder die Zelle nicht existiert.
    ''' </summary>
    Public Function ShowImageFromFile(ByVal dgv As DataGridView, ByVal Spalte As Integer, ByVal Zeile As Integer, ByVal Dateiname As String) As Boolean
        Try
            If Not File.Exists(Dateiname) Then Return False
            If Zeile < 0 OrElse Spalte < 0 OrElse Zeile > dgv.RowCount - 1 OrElse Spalte > dgv.ColumnCount - 1 Then Return False

            Dim Bild As Bitmap
            Using Daten As New MemoryStream(File.ReadAllBytes(Dateiname))
                Using Geladen As Image = Image.FromStream(Daten)
                    Bild = New Bitmap(Geladen)
                End Using
            End Using

            dgv.Rows(Zeile).Cells(Spalte).Value = Bild
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

#End Region

#Region "Größen"

    ''' <summary>
    ''' Größe des ganzen Bildschirmbereichs (alle Monitore) in Pixel: "Breite" oder "Hoehe". Jeder
    ''' andere Text gibt 0.
    ''' </summary>
    Public Function MaxGroesse(ByVal Richtung As String) As Integer
        Try
            Select Case Richtung
                Case "Breite"
                    Return SystemInformation.VirtualScreen.Width
                Case "Hoehe"
                    Return SystemInformation.VirtualScreen.Height
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Berechnet die Bildgröße für die Bildspalte eines Grids aus der Spaltenbreite, im Verhältnis
    ''' 3 : 2 der Vorgabe 150 x 100, und speichert sie in PictureSize für den Lauftyp des Grids.
    ''' Einzell nimmt "Grafik_Einzell" und PictureSize.Einzellauf, List "Grafik_Liste" und
    ''' PictureSize.Mehrfachlauf, ListPall "Grafik_Liste" und PictureSize.Palettenlauf.
    ''' </summary>
    Public Sub BildGroesseBerechnen(ByVal dgv As DataGridView, ByVal GridVon As eGridTabEinzellVon)
        Try
            Dim Spaltenname As String = If(GridVon = eGridTabEinzellVon.Einzell, "Grafik_Einzell", "Grafik_Liste")
            If Not dgv.Columns.Contains(Spaltenname) Then Exit Sub

            Dim Groesse As BildParameter
            Groesse.Breite = dgv.Columns(Spaltenname).Width
            Groesse.Hoehe = CInt(Groesse.Breite * 2 / 3)

            Select Case GridVon
                Case eGridTabEinzellVon.Einzell
                    PictureSize.Einzellauf = Groesse
                Case eGridTabEinzellVon.List
                    PictureSize.Mehrfachlauf = Groesse
                Case eGridTabEinzellVon.ListPall
                    PictureSize.Palettenlauf = Groesse
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Wie oben; der Lauftyp ergibt sich aus dem Grid: Bildspalte "Grafik_Einzell" ist der
    ''' Einzellauf, das Grid der Palettenlauf-Liste der Palettenlauf, sonst die Listen.
    ''' </summary>
    Public Sub BildGroesseBerechnen(ByVal dgv As DataGridView)
        If dgv.Columns.Contains("Grafik_Einzell") Then
            BildGroesseBerechnen(dgv, eGridTabEinzellVon.Einzell)
        ElseIf dgv Is FrmHaupt.dgvMessauftragListenPalettenlauf Then
            BildGroesseBerechnen(dgv, eGridTabEinzellVon.ListPall)
        Else
            BildGroesseBerechnen(dgv, eGridTabEinzellVon.List)
        End If
    End Sub

#End Region

End Module
