''' <summary>
''' Hilfen für Controls und Oberfläche: Controls auflisten, Farben, Menü- und Registerkartenfarben,
''' Wartecursor, Filterbeschriftung, Palettenlauf-Eingaben und Spannplätze, Bildanzeige.
''' </summary>
Partial Module mdlFunktionenControls

#Region "Enumerationen"

    ''' <summary>
    ''' Grid, für das BildGroesseBerechnen die Bildgröße berechnet: 0 Einzellauf, 1 Listen
    ''' (Mehrfachlauf), 2 Liste des Palettenlaufs.
    ''' </summary>
    Public Enum eGridTabEinzellVon
        Einzell = 0
        List = 1
        ListPall = 2
    End Enum

    ''' <summary>
    ''' Index der Registerkarte im Hauptfenster: 2 ist die Registerkarte Palettenlauf.
    ''' </summary>
    Public Enum eTabindexPalettlauf
        Listenansicht = 2
    End Enum

#End Region

#Region "Controls"

    ''' <summary>
    ''' Gibt alle Controls unterhalb von Eltern zurück, auch verschachtelte (Kinder von Kindern),
    ''' aber nicht Eltern selbst.
    ''' </summary>
    Public Function ListControls(ByVal Eltern As Control) As List(Of Control)
        Dim Liste As New List(Of Control)
        Try
            For Each Kind As Control In Eltern.Controls
                Liste.Add(Kind)
                Liste.AddRange(ListControls(Kind))
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return Liste
    End Function

    ''' <summary>
    ''' Gibt die Farbe zurück, die auf der Farbe Hintergrund gut lesbar ist: auf hellem Hintergrund
    ''' FarbeDunkel (ohne Angabe Schwarz), auf dunklem FarbeHell (ohne Angabe Weiß). Hell ist ein
    ''' Hintergrund, dessen wahrgenommene Helligkeit (0.299 R + 0.587 G + 0.114 B) über 128 liegt.
    ''' </summary>
    Public Function AdjustColor(ByVal Hintergrund As Color, Optional ByVal FarbeHell As Color = Nothing, Optional ByVal FarbeDunkel As Color = Nothing) As Color
        Try
            If FarbeHell.IsEmpty Then FarbeHell = Color.White
            If FarbeDunkel.IsEmpty Then FarbeDunkel = Color.Black
            Dim Helligkeit As Double = 0.299 * Hintergrund.R + 0.587 * Hintergrund.G + 0.114 * Hintergrund.B
            Return If(Helligkeit > 128, FarbeDunkel, FarbeHell)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return Color.Black
    End Function

    ''' <summary>
    ''' Gibt eine Kopie von Bild mit geänderten Farben zurück: jeder Farbkanal (0 bis 1) wird mit
    ''' Kontrast multipliziert (1 = unverändert), Helligkeit wird addiert (-0.1 dunkelt ab), das
    ''' Ergebnis auf 0 bis 1 begrenzt und mit Gamma potenziert (1 = unverändert); Transparenz 0
    ''' lässt die Deckkraft, wie sie ist. Das Bild wird um Einzug Pixel auf jeder Seite eingerückt
    ''' gezeichnet, so wirkt eine Schaltfläche gedrückt. Das Original bleibt unverändert.
    ''' </summary>
    Public Function BildMitGeaenderteFarbe(ByVal Bild As Image, ByVal Kontrast As Single, ByVal Helligkeit As Single, ByVal Gamma As Single, ByVal Transparenz As Single, ByVal Einzug As Integer) As Image
        Try
            Dim Neu As New Bitmap(Bild.Width, Bild.Height)
            Using g As Graphics = Graphics.FromImage(Neu)
                Dim Ziel As New Rectangle(Einzug, Einzug, Math.Max(1, Bild.Width - 2 * Einzug), Math.Max(1, Bild.Height - 2 * Einzug))
                g.DrawImage(Bild, Ziel)
            End Using

            ' Pixel für Pixel wie bei InvertImageColors im Hauptfenster; Werte außerhalb 0 bis 255
            ' werden begrenzt.
            For y As Integer = 0 To Neu.Height - 1
                For x As Integer = 0 To Neu.Width - 1
                    Dim Alt As Color = Neu.GetPixel(x, y)
                    If Alt.A = 0 Then Continue For
                    Neu.SetPixel(x, y, Color.FromArgb(Kanal(Alt.A / 255.0 * (1 - Transparenz), 1),
                                                      Kanal(Alt.R / 255.0 * Kontrast + Helligkeit, Gamma),
                                                      Kanal(Alt.G / 255.0 * Kontrast + Helligkeit, Gamma),
                                                      Kanal(Alt.B / 255.0 * Kontrast + Helligkeit, Gamma)))
                Next
            Next
            Return Neu
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return Bild
    End Function

    ''' <summary>
    ''' Begrenzt Wert auf 0 bis 1, potenziert mit Gamma und gibt ihn als 0 bis 255 zurück.
    ''' </summary>
    Private Function Kanal(ByVal Wert As Double, ByVal Gamma As Double) As Integer
        Wert = Math.Min(1, Math.Max(0, Wert))
        Return CInt(Math.Round(255 * Math.Pow(Wert, Gamma)))
    End Function

    ''' <summary>
    ''' Zeichnet den Reiter einer Registerkarte (DrawItem bei DrawMode OwnerDrawFixed) in den Farben
    ''' der Anwendung: der gewählte Reiter dunkel, die anderen heller, Schrift weiß und zentriert.
    ''' Gibt True zurück, wenn der Reiter gezeichnet wurde.
    ''' </summary>
    Public Function TabControllFormat(ByVal sender As Object, ByVal e As DrawItemEventArgs) As Boolean
        Try
            Dim Register As TabControl = CType(sender, TabControl)
            If e.Index < 0 OrElse e.Index > Register.TabPages.Count - 1 Then Return False

            Dim Gewaehlt As Boolean = (e.Index = Register.SelectedIndex)
            Dim Hintergrund As Color = If(Gewaehlt, Color.FromArgb(19, 46, 53), Color.FromArgb(63, 83, 90))

            Using Pinsel As New SolidBrush(Hintergrund)
                e.Graphics.FillRectangle(Pinsel, e.Bounds)
            End Using
            TextRenderer.DrawText(e.Graphics, Register.TabPages(e.Index).Text, If(e.Font, Register.Font), e.Bounds, Color.White,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Farben der Menüleiste im Hauptfenster: alle Menüpunkte mit weißer Schrift, die
    ''' aufklappenden Menüs mit dunklem Hintergrund. Beim Überfahren setzt das Hauptfenster die
    ''' Schrift schwarz und beim Verlassen wieder weiß.
    ''' </summary>
    Public Sub MenuLeisteCollor()
        Try
            For Each Eintrag As ToolStripItem In FrmHaupt.MenuLeiste.Items
                Eintrag.ForeColor = Color.White
                If TypeOf Eintrag Is ToolStripMenuItem Then UntermenueFaerben(CType(Eintrag, ToolStripMenuItem))
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub UntermenueFaerben(ByVal Menue As ToolStripMenuItem)
        For Each Eintrag As ToolStripItem In Menue.DropDownItems
            Eintrag.BackColor = Color.FromArgb(19, 46, 53)
            Eintrag.ForeColor = Color.White
            If TypeOf Eintrag Is ToolStripMenuItem Then UntermenueFaerben(CType(Eintrag, ToolStripMenuItem))
        Next
    End Sub

    Public Sub WaitCursorAktivieren()
        Try
            Application.UseWaitCursor = True
            Cursor.Current = Cursors.WaitCursor
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Public Sub WaitCursorDeAktivieren()
        Try
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Beschriftet das Filterlabel der Einzellauf-Registerkarte mit dem Feld, nach dem gefiltert
    ''' wird: ProgrammeFilternNach 2, 3 und 4 sind die Spalten Programm, Pfad und Barcode
    ''' (Registerkarten 6 bis 8), jeder andere Wert filtert wie 2 nach dem Programm. Beispiel:
    ''' "Filter (Programm)".
    ''' </summary>
    Public Sub SingleFilter(ByVal Beschriftung As Label)
        Try
            Dim Spalte As Integer
            Select Case APPSetting.ProgrammeFilternNach
                Case 3 : Spalte = 7
                Case 4 : Spalte = 8
                Case Else : Spalte = 6
            End Select
            Beschriftung.Text = Languege.Registerkarten(3) & " (" & Languege.Registerkarten(Spalte) & ")"
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

#Region "Palettenlauf"

    ''' <summary>
    ''' Sichtbar ist der Start-Knopf des Palettenlaufs in der Statusleiste nur, wenn ein
    ''' Palettenprogramm gewählt ist (nicht "..."), dessen Start freigegeben ist und gerade kein
    ''' Messauftrag läuft.
    ''' </summary>
    Public Function ShowPlayButton() As Boolean
        Try
            With FrmHaupt
                Return .lbl_AusgewaehltesProgramm.Text.Length > 3 AndAlso .but_Palettenprogramm_Start.Enabled AndAlso Not MessauftragLaeuft
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Gibt die Eingabe der Palettenlauf-Parameter (Anzahl, Versatz, aktueller Lauf, Startversatz)
    ''' und den Start des Palettenlaufs frei oder sperrt sie.
    ''' </summary>
    Public Sub EingabemoeglichkeitParameterPalettenlauf(ByVal Freigeben As Boolean)
        Try
            With FrmHaupt
                .grb_PalettenLaufParameter.Enabled = Freigeben
                .grb_StartOffsets.Enabled = Freigeben
                .but_Palettenprogramm_Start.Enabled = Freigeben
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Gibt alle Spannplätze frei (Markiert = True) oder sperrt alle. Der Status jedes Platzes wird
    ''' in ForTestReleasedList.ini gespeichert und das Bild des Platzes im Spannplatz-Grid gesetzt,
    ''' wie beim Anklicken eines einzelnen Platzes.
    ''' </summary>
    Public Sub ChangeCheckedClampings(ByVal Markiert As Boolean)
        Try
            Dim Datei As String = APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"
            Dim Reihen As Integer = CInt(IniRead("Settings", "RowCount", "1", Datei))
            Dim Spalten As Integer = CInt(IniRead("Settings", "ColumnCount", "1", Datei))
            Dim Bildtyp As String = If(Markiert, "FreeForMeasure", "BlockedForMeasure")

            With FrmHaupt
                .dgvFictureAssignment.SuspendLayout()
                For Platz As Integer = 1 To Reihen * Spalten
                    IniWrite("ReleaseStatus", CStr(Platz), CStr(Markiert), Datei)
                    Dim Lage = .MyMeasurePlaceRowCol(Platz)
                    If Lage.Row <= .dgvFictureAssignment.RowCount - 1 AndAlso Lage.Col <= .dgvFictureAssignment.ColumnCount - 1 Then
                        .SetPictureInFictureBox(Lage.Row, Lage.Col, Bildtyp)
                    End If
                Next
                .dgvFictureAssignment.ResumeLayout()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

#Region "Bildanzeige"

    ''' <summary>
    ''' Zeigt das Bild der Zeile e.RowIndex der gewählten Registerkarte groß in FrmBildanzeige (nach
    ''' Rechtsklick auf den Zeilenkopf; PicWithRMClick und KeineSchaltflaechen setzt der Aufrufer).
    ''' Das Formular wird neu erzeugt und liest die Zeile aus intX.
    ''' </summary>
    Public Sub Bildanzeigen(ByVal e As DataGridViewCellMouseEventArgs)
        Try
            FrmBildanzeige.Dispose()
            intX = e.RowIndex
            FrmBildanzeige.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Public Sub Bildanzeigen(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
        Bildanzeigen(e)
    End Sub

#End Region

End Module
