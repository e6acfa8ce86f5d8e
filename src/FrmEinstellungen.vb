' The settings dialog's load handler stops the main window's barcode-file monitoring timer and
' shows its state by colour, then styles and sizes the tabs. It opens the settings tab matching
' the main window's selected tab and places itself at the main window's position. ListeWirdGeladen
' stays True only while this runs and is reset even when an exception goes to the debug file.
Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Einstellungen_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Set while the dialog fills its controls and cleared when the load ends.
            ListeWirdGeladen = True
            With FrmHaupt
                ' Stopped here and not restarted anywhere in this method.
                .TimerMonitoringBarcodeFileExists.Stop()
                Select Case APPSetting.StartMitBarCodeActiv
                    Case False
                        .MenueBarcodeFileReadingActivate.BackColor = Color.Red
                    Case True
                        .MenueBarcodeFileReadingActivate.BackColor = Color.GreenYellow
                End Select
            End With

            tabAllgemein.BackColor = Me.BackColor
            tabEinzellauf.BackColor = Me.BackColor
            tabMehrfachlauf.BackColor = Me.BackColor
            tabPalettenlauf.BackColor = Me.BackColor

            Labeling()

            Dim _tabbreite As Integer
            ' Example: width 400 with 4 pages gives 100, then 99 after the next line, so the
            ' headers together stay narrower than the control; assigning the Double quotient to an
            ' Integer rounds it.
            _tabbreite = (tabsEinstellungen.Width / tabsEinstellungen.TabPages.Count)
            _tabbreite -= 1
            tabsEinstellungen.ItemSize = New Size(_tabbreite, tabsEinstellungen.ItemSize.Height)

            AktiviereEinstellungen()

            ' Main index n opens settings tab n+1 because settings tab 0 has no counterpart; any
            ' other index, including -1, opens tab 0.
            Select Case FrmHaupt.RegisterKarten.SelectedIndex
                Case 0
                    tabsEinstellungen.SelectedIndex = 1
                Case 1
                    tabsEinstellungen.SelectedIndex = 2
                Case 2
                    tabsEinstellungen.SelectedIndex = 3
                Case Else
                    tabsEinstellungen.SelectedIndex = 0
            End Select

            Select Case chkPalettenlauf.Checked
                Case True
                    ChkLoadDefaultValPallet.ForeColor = Color.White
                Case False
                    ChkLoadDefaultValPallet.ForeColor = Color.Gray
            End Select

            ' A negative main-window coordinate is clamped to 0.
            Me.Left = IIf(FrmHaupt.Left < 0, 0, FrmHaupt.Left)
            Me.Top = IIf(FrmHaupt.Top < 0, 0, FrmHaupt.Top)

            ' OfType sees only direct children of GrpUseAddOns, not checkboxes nested in inner
            ' containers.
            For Each _ChkAddOn As CheckBox In GrpUseAddOns.Controls.OfType(Of CheckBox)()
                Select Case _ChkAddOn.Checked
                    Case True
                        _ChkAddOn.ForeColor = Color.White
                        _ChkAddOn.Font = New Font(_ChkAddOn.Font, FontStyle.Bold)
                    Case False
                        _ChkAddOn.ForeColor = Color.LightGray
                        _ChkAddOn.Font = New Font(_ChkAddOn.Font, FontStyle.Regular)
                End Select
                AddHandler _ChkAddOn.CheckedChanged, AddressOf ChkAddOns_CheckedChanged
            Next

            Me.Refresh()

            ListeWirdGeladen = False
        Catch ex As Exception
            ' Cleared here too, so a failed load never leaves the flag set.
            ListeWirdGeladen = False
            DebugdateiSchreibenUndSchliessen(ex.ToString(), True, True)
        End Try
    End Sub
End Class
