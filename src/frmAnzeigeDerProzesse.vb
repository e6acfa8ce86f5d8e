''' <summary>
''' Shows a movable info window about running processes while dimming FrmHaupt. Load fills the
''' captions from Languege.KommentareFuerMSGBOX entries 72 to 74 and sets FrmHaupt to half opacity.
''' FormClosed restores full opacity, marshalling onto FrmHaupt's thread when needed. MouseDown
''' stores the grab point that MouseMove uses to drag the borderless-style form. Each handler logs
''' exceptions through DebugdateiSchreibenUndSchliessen.
''' </summary>
Public Class frmAnzeigeDerProzesse
    Private Sub Frm_AnzeigeDerProzesse_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim KeyValue As Boolean = True
        Try
            ' The test is inverted: when no invoke is required the Else is skipped and the direct
            ' assignments below run; otherwise the work is marshalled and Exit Try skips the
            ' direct path.
            If FrmHaupt.InvokeRequired <> KeyValue Then
            Else
                FrmHaupt.Invoke(Sub()
                                    FrmHaupt.Opacity = 1.0
                                    FrmHaupt.Refresh()
                                End Sub)
                Exit Try
            End If
            FrmHaupt.Opacity = 1.0
            FrmHaupt.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Frm_AnzeigeDerProzesse_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Text = Languege.KommentareFuerMSGBOX(72)
            grpInfoProzesse.Text = Languege.KommentareFuerMSGBOX(72)
            lbl1.Text = Languege.KommentareFuerMSGBOX(73)
            lbl2.Text = Languege.KommentareFuerMSGBOX(74)
            BackColor = Color.FromArgb(31, 56, 63)
            ' Dims the main form while this window is open; FormClosed sets it back to 1.0.
            FrmHaupt.Opacity = 0.5
            Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Grab point relative to the form's client area, set on MouseDown and read on each MouseMove.
    ''' </summary>
    Dim XStart As Integer
    Dim YStart As Integer
    Private Sub frmAnzeigeDerProzesse_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Try
            XStart = e.Location.X
            YStart = e.Location.Y
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub frmAnzeigeDerProzesse_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                ' Moves the form by the cursor's offset from the grab point, e.g. XStart 10 and
                ' cursor at X 25 gives Left plus 15, keeping the same spot under the cursor.
                Left = Left + e.Location.X - XStart
                Top = Top + e.Location.Y - YStart
            End If
            Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
