''' <summary>
''' Shows the image whose path is stored in the current row of the selected order grid on the main
''' form, and hides the main form while the image is shown. Load picks the grid and the confirmation
''' setting from the caption of the selected tab page. It then either shows the confirm buttons or
''' starts a timer that closes the form and enables the main form's measurement timer. Cancelling by
''' click, key press or button clears ProgrammVerzeichnis and BCFrei and empties the barcode box,
''' while continuing sets BCFrei and enables the measurement timer; closing disposes the image and
''' shows the main form again.
''' </summary>
Public Class frmBildanzeige
#Region "Lokale Variablen"

#End Region

#Region "Buttons und Klicks"

    ''' <summary>
    ''' Clicking the image acts as a cancel, with the same steps as but_Abbrechen_Click except that
    ''' the reset is always marshalled through Invoke.
    ''' </summary>
    Private Sub pic_Anzeige_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Anzeige.Click

        Try

            Me.Close()
            Me.Close()

            ' Close raises FormClosing, which disposes the image and shows frmHaupt, and then
            ' returns, so these resets still run afterwards.
            ProgrammVerzeichnis = ""

            BCFrei = False

            ' Clearing and focusing the barcode box on frmHaupt's UI thread leaves it ready for
            ' the next scan.
            frmHaupt.Invoke(Sub()

                                frmHaupt.tbx_BarkodeStart.Text = ""
                                frmHaupt.tbx_BarkodeStart.Focus()

                            End Sub)
        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try


    End Sub
#End Region

#Region "Form"
    ''' <summary>
    ''' Any key press ends the display the same way as a cancel.
    ''' </summary>
    Private Sub Me_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            Me.Close()

            ProgrammVerzeichnis = ""

            BCFrei = False

            frmHaupt.Invoke(Sub()

                                frmHaupt.tbx_BarkodeStart.Text = ""
                                frmHaupt.tbx_BarkodeStart.Focus()

                            End Sub)
        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub


    Private Sub frmBildanzeige_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Resetting this flag lets the next Load of the first tab start the auto-close timer
            ' again.
            PicWithRMClick = False

            ' Image.FromFile keeps the file open until the image is disposed, so disposing here
            ' releases the file; clearing the reference stops the PictureBox from painting a
            ' disposed image.
            If Me.pic_Anzeige.Image IsNot Nothing Then
                Me.pic_Anzeige.Image.Dispose()
                Me.pic_Anzeige.Image = Nothing
            End If

            ' The main form was hidden at the end of Load and is shown again here.
            With frmHaupt
                .Show()
                .Refresh()
            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    Private Sub frm_Bildanzeige_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Try

            ' The case is matched on the localized tab caption against Languege.Registerkarten
            ' entries 1, 2 and 17; any other caption loads no image and sets no buttons.
            Select Case frmHaupt.RegisterKarten.TabPages(frmHaupt.RegisterKarten.SelectedIndex).Text

                Case Languege.Registerkarten(1)

                    ' A True KeineSchaltflaechen skips the button setup; it is reset to False
                    ' further down, so it affects only one Load.
                    If KeineSchaltflaechen = False Then

                        Me.but_Weiter.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
                        Me.but_Abbrechen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf
                        Me.butZurVorrichtungsansichtGehen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf


                    End If

                    ' With confirmation turned off, the barcode start is released at once and the
                    ' timer below starts the measurement.
                    If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = False Then BCFrei = True


                    With frmHaupt.dgvMessauftragEinzell

                        ' The row comes from intX; if the stored path does not exist, the picture
                        ' stays empty.
                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Einzell").Value) Then Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Einzell").Value)

                    End With


                Case Languege.Registerkarten(2)

                    If KeineSchaltflaechen = False Then

                        Me.but_Weiter.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
                        Me.but_Abbrechen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf
                        Me.butZurVorrichtungsansichtGehen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf

                    End If

                    If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False Then BCFrei = True


                    With frmHaupt.dgvMessauftragListen

                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Liste").Value) Then Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Liste").Value)

                    End With


                ' Pallet run: same steps as the list run, using the pallet grid and the pallet
                ' setting.
                Case Languege.Registerkarten(17)

                    With frmHaupt.dgvMessauftragListenPalettenlauf

                        If KeineSchaltflaechen = False Then

                            Me.but_Weiter.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf
                            Me.but_Abbrechen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf
                            Me.butZurVorrichtungsansichtGehen.Visible = APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf

                        End If

                        If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = False Then BCFrei = True


                        If System.IO.File.Exists(.Rows(intX).Cells("BildPfad_Liste").Value) Then Me.pic_Anzeige.Image = Image.FromFile(.Rows(intX).Cells("BildPfad_Liste").Value)

                    End With

            End Select

            Me.Text = Languege.Bildanzeige(1)

            but_Abbrechen.Text = Languege.Bildanzeige(2)
            but_Weiter.Text = Languege.Bildanzeige(3)
            butZurVorrichtungsansichtGehen.Text = Languege.Bildanzeige(4)

            ' Overrides the visibility set above: this button shows only when the selected tab
            ' index is 2, whatever the setting says.
            butZurVorrichtungsansichtGehen.Visible = frmHaupt.RegisterKarten.SelectedIndex = 2

            KeineSchaltflaechen = False

            Select Case frmHaupt.RegisterKarten.TabPages(frmHaupt.RegisterKarten.SelectedIndex).Text

                Case Languege.Registerkarten(1)

                    ' Only the first tab honours PicWithRMClick; when it is True, no auto-close
                    ' timer is started.
                    If Not PicWithRMClick Then

                        If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = False Then

                            Me.Invoke(Sub()

                                          ' The setting is in seconds and Interval is in
                                          ' milliseconds, so 3 becomes 3000 ms; a value of 0 makes
                                          ' the Interval assignment throw, which lands in the
                                          ' Catch.
                                          TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000

                                      End Sub)


                            TimerFormSchliessenUndMessungStarten.Enabled = True


                        End If
                    End If
                ' Unlike the first tab, the list and pallet cases start the timer without checking
                ' PicWithRMClick.
                Case Languege.Registerkarten(2)

                    If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = False Then

                        Me.Invoke(Sub()

                                      TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000

                                  End Sub)

                        TimerFormSchliessenUndMessungStarten.Enabled = True


                    End If

                Case Languege.Registerkarten(17)

                    If APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = False Then

                        Me.Invoke(Sub()

                                      TimerFormSchliessenUndMessungStarten.Interval = APPSetting.AnzeigeDauerBarcodeStart * 1000

                                  End Sub)

                        TimerFormSchliessenUndMessungStarten.Enabled = True


                    End If

            End Select

            Me.Refresh()
            ' The main form stays hidden until FormClosing shows it again.
            frmHaupt.Hide()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub
#End Region

#Region "Buttons in der Form"

    Private Sub but_Weiter_Click(sender As System.Object, e As System.EventArgs) Handles but_Weiter.Click

        Try

            Me.Close()

            BCFrei = True

            ' This is the same measurement start that the auto-close timer triggers, reached here
            ' by explicit confirmation.
            frmHaupt.TimerBCMessung.Enabled = True

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

    Private Sub but_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abbrechen.Click

        Try

            Me.Close()

            ProgrammVerzeichnis = ""

            BCFrei = False


            With frmHaupt


                ' The reset runs directly when already on frmHaupt's thread and through Invoke
                ' otherwise.
                If .InvokeRequired Then

                    .Invoke(Sub()

                                .tbx_BarkodeStart.Text = ""
                                .tbx_BarkodeStart.Focus()
                                       

                            End Sub)
                Else

                    .tbx_BarkodeStart.Text = ""
                    .tbx_BarkodeStart.Focus()
                End If

            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

    Private Sub TimerFormSchliessenUndMessungStarten_Tick(sender As System.Object, e As System.EventArgs) Handles TimerFormSchliessenUndMessungStarten.Tick

        Try

            ' Disabling the timer first makes it fire only once per display.
            Me.TimerFormSchliessenUndMessungStarten.Enabled = False

            frmHaupt.TimerBCMessung.Enabled = True

            Me.Close()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try
    End Sub

    Private Sub butZurVorrichtungsansichtGehen_Click(sender As Object, e As System.EventArgs) Handles butZurVorrichtungsansichtGehen.Click

        Try

            ' Cancelling first closes this form and clears the barcode state. The main form is
            ' then switched to the program settings view and the pallet configuration is opened by
            ' simulated clicks.
            but_Abbrechen_Click(but_Abbrechen, System.EventArgs.Empty)
            frmHaupt.rbtAnsichtProgrammeinstellungen.PerformClick()
            frmHaupt.butConfigPallet.PerformClick()

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)

        End Try

    End Sub

#End Region

End Class
