' Lets the user pick a *.prg part program file into a label, and keeps the PC-DMIS start wait time
' box at a whole, non-negative number. SetDefaultPartProgram opens a file dialog from the label's
' current path; the LostFocus handler restores the stored setting on bad input.
Imports System.IO
Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dieser Prozess öffnet ein Dialogfeld zu einer *.prg Datei um diese auszuwählen, welche dem Auswahlfeld für die PartProgramm Konstante zugewiesen wird
    ''' </summary>
    ''' <param name="MyCurAdress">CurFilePathLabel</param>
    Private Function SetDefaultPartProgram(ByRef MyCurAdress As Label) As Boolean
        Try

            Using fd As OpenFileDialog = New OpenFileDialog()
            With fd
                .Filter = Languege.SpeichernLadenMenu(3) + " (*.prg)|*.PRG|All files|*.*"

                ' "..." means no file is set, so the dialog starts in APPAdresse with nothing
                ' preselected; otherwise it opens in the current file's folder with that file
                ' preselected.
                Select Case MyCurAdress.Text
                    Case "..."
                        .InitialDirectory = APPAdresse
                        .FileName = Nothing
                    Case Else
                        .InitialDirectory = Path.GetDirectoryName(MyCurAdress.Text)
                        .FileName = MyCurAdress.Text
                End Select
                .Multiselect = False

                ' The settings form stays hidden while the modal dialog is open.
                Me.Hide()
                Dim MyReturn As DialogResult = .ShowDialog()
                Me.Show()

                If MyReturn = Windows.Forms.DialogResult.OK Then
                    MyCurAdress.Text = .FileName
                Else
                    MyCurAdress.Text = MyCurAdress.Text
                End If

            End With
            End Using
            ' True comes back on cancel too; only a logged exception yields False.
            Return True

        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace) : End Try
        Return False
    End Function

    Private Sub tbxWaitTimeOnStartPCDMIS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxWaitTimeOnStartPCDMIS.LostFocus

        Dim TestIsTrue As Boolean = True
        Try
            Select Case CBool(IsNumeric(tbxWaitTimeOnStartPCDMIS.Text)) 'is Numeric
                Case False : tbxWaitTimeOnStartPCDMIS.Text = APPSetting.WaitTimeOnStartPCDMIS
                Case Is = TestIsTrue

                    ' Non-numeric or negative text falls back to APPSetting.WaitTimeOnStartPCDMIS.
                    Select Case CBool(CDbl(tbxWaitTimeOnStartPCDMIS.Text) >= 0) 'Value abfrage

                        Case Is = False : tbxWaitTimeOnStartPCDMIS.Text = APPSetting.WaitTimeOnStartPCDMIS  'Wert zurücksetzen
                        ' CLng rounds to the nearest whole number, e.g. 3.6 becomes 4 and 2.5
                        ' becomes 2.
                        Case Else : tbxWaitTimeOnStartPCDMIS.Text = CStr(CLng(tbxWaitTimeOnStartPCDMIS.Text) \ 1)

                    End Select 'Value abfrage

            End Select 'is Numeric
        Catch ex As Exception : DebugdateiSchreibenUndSchliessen(ex.StackTrace) : End Try

    End Sub

End Class
