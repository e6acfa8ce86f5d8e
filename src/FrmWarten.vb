''' <summary>
''' Shows a small top-most wait notice whose text and colour depend on the shared PcdWillRestart
''' flag, and lets the user drag it by any of its controls. Load positions it and wires the drag
''' handlers, and closing clears the flag and stops two timers on FrmHaupt.
''' </summary>
Public Class FrmWarten
    Private nStartPos As Point
    Private nDragPos As Point

    Private Sub FrmWarten_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            Dim area = SystemInformation.WorkingArea
            ' "/" gives a Double that is rounded back to Integer, e.g. working width 1920 and form
            ' width 305 give 807.5, which becomes 808.
            Dim x As Integer = area.Left + ((area.Width - Me.Width) / 2)
            Dim y As Integer = area.Top + ((area.Height - Me.Height) / 2)
            Me.Location = New System.Drawing.Point(x, y)

            ' Hooking each listed control means a drag that starts on a child control moves the
            ' form too, not only a drag on the bare form surface.
            For Each item In ListControls(Me)
                AddHandler item.MouseDown, AddressOf Frm_MouseDown
                AddHandler item.MouseMove, AddressOf Frm_MouseMove
            Next

            Select Case PcdWillRestart
                Case Is = True
                    lbl_WartenBitte.Text = Languege.AnzeigeWarten(2)
                    lbl_WartenBitte.BackColor = Color.FromArgb(0, 151, 186)

                Case Else
                    lbl_WartenBitte.Text = Languege.AnzeigeWarten(1)
                    lbl_WartenBitte.BackColor = Color.FromArgb(237, 64, 74)
            End Select

            Me.Location = New System.Drawing.Point(Me.Location.X, Me.Location.Y - 200)
            Me.TopMost = True


        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub Frm_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            nStartPos = Me.Location
            nDragPos = PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub Frm_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim p As Point = PointToScreen(New Point(e.X, e.Y))
            ' Moves the form by the cursor's distance from the grab point: start (100,100), grab
            ' at (150,120), cursor now at (160,125) gives (110,105).
            Me.Location = New Point(nStartPos.X + p.X - nDragPos.X,
                                    nStartPos.Y + p.Y - nDragPos.Y)
        End If
    End Sub

    Private Sub FrmWarten_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Reset so that the next time the form is shown it uses text 1 and the red background,
        ' unless the flag is set again.
        PcdWillRestart = False

        Try
            FrmHaupt.TimerCloseProcess.Enabled = False
            FrmHaupt.TimerAfterPCDMISStart.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

End Class
