''' <summary>
''' Gives the same splash display and drag behaviour as Splash, and also reads the command line.
''' When the first pipe-separated argument is DEBUG, LOG or LOGGING after trimming, removing slashes
''' and upper-casing, it sets DebugMode to True. The drag handlers share nStartPos and nDragPos,
''' which are filled on MouseDown before MouseMove reads them.
''' </summary>
Public Class SplashScreen

    Private Sub SplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Pbar.Style = ProgressBarStyle.Marquee
        Dim strApplicationName As String
        Dim Params As String = Microsoft.VisualBasic.Command.ToString.Trim
        If Not Params = "" Then
            ' Split always yields at least one element, so ParamListing(0) exists and only that
            ' first segment is examined.
            Dim ParamListing() As String = Params.Split(CChar("|"))
            If ParamListing.Length > 0 Then
                ' Example: "/debug | x" gives "DEBUG" and turns on debug mode, while "-log" gives
                ' "-LOG" and matches no case.
                Dim strParams As String = ParamListing(0).Trim.Replace("/", "").ToUpper()
                Select Case strParams
                    Case "DEBUG", "LOG", "LOGGING"
                        DebugMode = True
                End Select
            End If

        End If
        'Add Mouse Handler, so that the splash screen can be dragged around
        AddHandler MouseDown, AddressOf Splash_MouseDown
        AddHandler MouseMove, AddressOf Splash_MouseMove

        For Each Element As Control In ListControls(Me)
            AddHandler Element.MouseDown, AddressOf Splash_MouseDown
            AddHandler Element.MouseMove, AddressOf Splash_MouseMove
        Next

        'Produktbezeichnung setzen
        If My.Application.Info.Title <> "" Then
            strApplicationName = My.Application.Info.Title
        Else
            ' Falls back to the assembly name without extension when no title is set.
            strApplicationName = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.ApplicationTitle.Text = strApplicationName & "     " & My.Application.Info.Version.ToString()
        Copyright.Text = My.Application.Info.Copyright
    End Sub

    Private nStartPos As Point ' Fenster Startposition merken
    Private nDragPos As Point  ' Mauszeiger Dragposition

    Private Sub Splash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        nStartPos = Me.Location   ' aktuelle Fenster Location merken
        nDragPos = Me.PointToScreen(New Point(e.X, e.Y)) ' aktuelle Position merken
    End Sub

    Private Sub Splash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim nDragNewPos As Point
        nDragNewPos = Me.PointToScreen(New Point(e.X, e.Y)) ' Verschiebung des Mauszeigers (neue Position) ermitteln
        ' The new location is the saved window position plus the pointer's screen movement since
        ' the press, so the grabbed point stays under the cursor.
        Me.Location = New Point(nStartPos.X + nDragNewPos.X - nDragPos.X, nStartPos.Y + nDragNewPos.Y - nDragPos.Y)
    End Sub

End Class
