' These handlers keep the fixture-plate text boxes consistent. The current run and the part count
' are forced to whole numbers and clamped against the number of places, which is the offset count
' across times the offset count along the rows. The start offsets are copied into APPSetting as
' they are typed. Setting the run rewrites the part count, which fires the part-count handler in
' turn. A timer tick quits PCD_App and starts a background worker; the worker stores RunningPCDMIS
' into PCD_App and starts a follow-up timer on the UI thread. Exceptions go to
' DebugdateiSchreibenUndSchliessen and are not shown.
Imports System.Threading
Imports PCDLRN
Imports System.ComponentModel


Partial Public Class frmHaupt
    Inherits Form


#Region "Events"
#Region "Fixture Plates"

    Private Sub tbx_AktuellerLauf_TextChanged(sender As Object, e As EventArgs) Handles tbx_AktuellerLauf.TextChanged

        Try

            ' Writing 1 into the box fires this handler again with valid text. The Exit Sub keeps
            ' the current call from going on with the old text.
            If Not IsNumeric(tbx_AktuellerLauf.Text) Then

                tbx_AktuellerLauf.Text = 1
                Exit Sub
            End If

            TextDurchsuchen(tbx_AktuellerLauf)

            ' CLng rounds, using banker's rounding. "2.5" becomes 2, which differs from 2.5, so
            ' the text is replaced by "2" and the handler runs again.
            If CLng(tbx_AktuellerLauf.Text) / 1 <> tbx_AktuellerLauf.Text Then

                tbx_AktuellerLauf.Text = CLng(tbx_AktuellerLauf.Text) / 1
                Exit Sub
            End If

            If APPSetting.APP_Open Then

                ' This is the number of places on the plate. For example, 4 offsets across and 3
                ' along the rows give 12 places.
                Dim Teile_ As Integer = tbx_SpannplatzRichtungAnzahlDerVersaetze.Text * tbx_ReihenRichtungAnzahlDerVersaetze.Text


                If Not sender.text > Teile_ Then
                    ' This is the number of parts left from the current run onward, counting the
                    ' current one. With 12 places and run 5, it is 12 - 5 + 1 = 8. The assignment
                    ' also fires the part-count handler.
                    tbx_AnzahlDerTeile.Text = _
                        tbx_SpannplatzRichtungAnzahlDerVersaetze.Text * _
                        tbx_ReihenRichtungAnzahlDerVersaetze.Text - _
                        tbx_AktuellerLauf.Text + 1
                Else

                    ' The run number is capped at the number of places on the plate. Without
                    ' places it stays, or the run 0 reset below would undo the cap for ever.
                    If Teile_ >= 1 Then tbx_AktuellerLauf.Text = Teile_
                End If

                ' Run 0 is not allowed and is reset to 1, which fires this handler again.
                If sender.text = 0 Then

                    tbx_AktuellerLauf.Text = 1
                End If

                ' The place status is recomputed only when the grid is visible and no measuring
                ' job is running.
                If Not MessauftragLaeuft Then

                    If dgvFictureAssignment.Visible Then

                        StatusFixturePlaces()
                    End If
                End If

                tbx_AktuellerLauf.Refresh()
                tbx_AktuellerLauf.Focus()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub
    Private Sub tbx_AnzahlDerTeile_TextChanged(sender As Object, e As EventArgs) Handles tbx_AnzahlDerTeile.TextChanged

        Try

            If Not IsNumeric(tbx_AnzahlDerTeile.Text) Then
                tbx_AnzahlDerTeile.Text = 1
                Exit Sub
            End If

            TextDurchsuchen(tbx_AnzahlDerTeile)

            If CLng(tbx_AnzahlDerTeile.Text) / 1 <> tbx_AnzahlDerTeile.Text Then

                tbx_AnzahlDerTeile.Text = CLng(tbx_AnzahlDerTeile.Text) / 1
                Exit Sub
            End If

            If APPSetting.APP_Open Then

                ' Here Teile_ is the number of places left from the current run, not the total.
                ' With 12 places and run 5, it is 8.
                Dim Teile_ As Integer = _
                    tbx_SpannplatzRichtungAnzahlDerVersaetze.Text * _
                    tbx_ReihenRichtungAnzahlDerVersaetze.Text - _
                    tbx_AktuellerLauf.Text + 1

                ' A part count above the places left is cut down to that number. For example, 10
                ' becomes 8.
                If sender.text > Teile_ Then

                    If Not Teile_ < 1 Then
                        tbx_AnzahlDerTeile.Text = Teile_

                    Else

                        tbx_AnzahlDerTeile.Text = sender.text
                    End If
                End If

                ' A count of 0 is read as "all remaining places" and set to Teile_, for example 8.
                If sender.text = 0 Then

                    tbx_AnzahlDerTeile.Text = Teile_
                End If

                If Not MessauftragLaeuft Then

                    If dgvFictureAssignment.Visible Then

                        StatusFixturePlaces()
                    End If
                End If

                tbx_AnzahlDerTeile.Refresh()
                tbx_AnzahlDerTeile.Focus()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub
    Private Sub tbx_ReihenRichtungOffset_TextChanged(sender As Object, e As EventArgs) Handles tbx_ReihenRichtungOffset.TextChanged

        Try

            ' A non-numeric offset is replaced by 0, which fires this handler again.
            If Not IsNumeric(tbx_ReihenRichtungOffset.Text) Then
                tbx_ReihenRichtungOffset.Text = 0
                Exit Sub
            End If

            TextDurchsuchen(tbx_ReihenRichtungOffset)

            tbx_ReihenRichtungOffset.Focus()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

    End Sub

    Private Sub tbx_StartOffsetX_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetX.TextChanged
        Try
            With tbx_StartOffsetX
                ' Select Case True takes the first case that holds. A lone "-" is left alone so
                ' that a negative value can be typed without being reset to 0.
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text)
                        ' Only numeric text reaches APPSetting, so the stored offset follows the
                        ' box as each character is typed.
                        APPSetting.StartOffsetX = .Text
                        .Focus()
                    Case Not IsNumeric(.Text)
                        .Text = 0
                        Exit Sub
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' This uses the same pattern as the X offset, but writes APPSetting.StartOffsetY.
    ''' </summary>
    Private Sub tbx_StartOffsetY_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetY.TextChanged
        Try
            With tbx_StartOffsetY
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text)
                        APPSetting.StartOffsetY = .Text
                        .Focus()
                    Case Not IsNumeric(.Text)
                        .Text = 0
                        Exit Sub
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' This uses the same pattern as the X offset, but writes APPSetting.StartOffsetZ.
    ''' </summary>
    Private Sub tbx_StartOffsetZ_TextChanged(sender As Object, e As EventArgs) Handles tbx_StartOffsetZ.TextChanged
        Try
            With tbx_StartOffsetZ
                Select Case True
                    Case .Text = "-"
                        .Focus()
                    Case IsNumeric(.Text)
                        APPSetting.StartOffsetZ = .Text
                        .Focus()
                    Case Not IsNumeric(.Text)
                        .Text = 0
                        Exit Sub
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

    Private Sub TimerCloseProcess_Tick(sender As Object, e As EventArgs) Handles TimerCloseProcess.Tick

        Try

            ' The timer is stopped first, so the tick fires only once per start even though the
            ' quit and the sleep block the UI thread.
            TimerCloseProcess.Stop()

            PCD_App.Quit()
            PCD_App = Nothing
            ' ProcesseGeschlossen is called with "PCDLRN". There is then a one-second pause before
            ' the worker starts.
            Dim ProzessEnde As Boolean = ProcesseGeschlossen("PCDLRN")
            Thread.Sleep(1000)
            AsyncWorker.RunWorkerAsync()

        Catch ex As Exception
            TimerCloseProcess.Stop()
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so the blocking one-second wait here does not hold up
    ''' the form.
    ''' </summary>
    Private Sub AsyncWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles AsyncWorker.DoWork

        Try

            AsyncWorker.CancelAsync()
            PCD_App = RunningPCDMIS()
            Thread.Sleep(1000)
            ' The timer belongs to the form, so it is started through Invoke on the UI thread
            ' whenever this code runs on the worker thread.
            If InvokeRequired Then
                Invoke(Sub() TimerAfterPCDMISStart.Start())
            Else
                TimerAfterPCDMISStart.Start()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region


End Class
