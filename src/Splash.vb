Partial Public Class Splash
    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.pBar.Style = ProgressBarStyle.Marquee
        AddHandler MouseDown, AddressOf Splash_MouseDown
        AddHandler MouseMove, AddressOf Splash_MouseMove

        ' Child controls get their own mouse events, so the handlers are added to each one to let
        ' a press on any of them drag the window.
        For Each Element As Control In ListControls(Me)
            AddHandler Element.MouseDown, AddressOf Splash_MouseDown
            AddHandler Element.MouseMove, AddressOf Splash_MouseMove
        Next

        'Produktbezeichnung setzen
        Dim strApplicationName As String
        If My.Application.Info.Title <> "" Then
            strApplicationName = My.Application.Info.Title
        Else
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
        ' Screen coordinates are used since e.X and e.Y are relative to whichever control raised
        ' the event.
        nDragPos = Me.PointToScreen(New Point(e.X, e.Y)) ' aktuelle Position merken
    End Sub

    Private Sub Splash_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim nDragNewPos As Point
        nDragNewPos = Me.PointToScreen(New Point(e.X, e.Y)) ' Verschiebung des Mauszeigers (neue Position) ermitteln
        ' Example: window at (100,50), press at screen (300,200), pointer now at (310,195) gives
        ' location (110,45).
        Me.Location = New Point(nStartPos.X + nDragNewPos.X - nDragPos.X, nStartPos.Y + nDragNewPos.Y - nDragPos.Y)
    End Sub
End Class
