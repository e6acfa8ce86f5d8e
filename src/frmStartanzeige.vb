Public NotInheritable Class frmStartanzeige


    Private Sub frm_Startanzeige_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try


            AddHandler MouseDown, AddressOf Startanzeige_MouseDown
            AddHandler MouseMove, AddressOf Startanzeige_MouseMove
            ' The same handlers go on the child controls, so a press on a label also starts a
            ' drag.
            For Each oControl As Control In ListControls(Me)
                AddHandler oControl.MouseDown, AddressOf Startanzeige_MouseDown
                AddHandler oControl.MouseMove, AddressOf Startanzeige_MouseMove
            Next

            If DebugMode = True Then WriteLogFile("{54} " & New StackTrace().GetFrame(0).GetMethod().Name & ": Load = begin")

            Dim Platform() As String
            ' If "Framework64" is absent from the path, Split returns one element and x86 is
            ' chosen; any occurrence gives two or more elements and x64.
            Platform = Split(My.Application.Info.LoadedAssemblies(0).CodeBase, "Framework64")

            Select Case Platform.Length
                Case 1
                    APPSetting.UsedCPU = "x86"
                Case Else
                    APPSetting.UsedCPU = "x64"
            End Select

            MainKey = "PCDMIS-OI\"
            APPAdresse = Application.StartupPath & "\"

            LabelProductName.Text = Application.ProductName
            LabelVersion.Text = AktuellerTitel(APPSetting.IsBETAVersion, False) & " (" & APPSetting.UsedCPU & ")"
            LabelCopyright.Text = My.Application.Info.Copyright
            LabelCompanyName.Text = My.Application.Info.CompanyName

            Dim workingRectangle As Rectangle = SystemInformation.WorkingArea
            ' The division is floating, and the result is converted to Integer on assignment; for
            ' example, width 1920 and form 600 give Left + 660.
            Dim x As Integer = workingRectangle.Left + (workingRectangle.Width - Me.Width) / 2
            Dim y As Integer = workingRectangle.Top + (workingRectangle.Height - Me.Height) / 2
            Me.Location = New Point(x, y)

            lbl_Kunde.Text = LicenseValid.CustomerName

            Lbl_Werk.Text = LicenseValid.Plant

            Lbl_DongleID.Text = LicenseValid.DongleID

            Lbl_Auftragsnummer.Text = LicenseValid.OrderNumber

            Lbl_Lizenzversion.Text = "Version " & LicenseValid.Version

            Lbl_Datum.Text = SpracheLizenzDauer()

            lbl_LizenzUmfang.Text = SpracheLizenzVariante()

            Lbl_art.Text = SpracheLizenzArt()

            lbl_InfosUeber.Text = InfoUeberAPP

            Me.Refresh()
            If DebugMode = True Then WriteLogFile("{57} " & New StackTrace().GetFrame(0).GetMethod().Name & ": Load = end")

        Catch ex As Exception
            ' An exception skips every remaining label assignment, and only its stack trace is
            ' passed on.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Function FontInstalled(FontName As String, MyFontList As List(Of Font_)) As Boolean
        Try
            Dim AppPath As String = Application.StartupPath & "\"
            Dim mInfo As New IO.FileInfo(AppPath & FontName & ".ttf")

            ' A name match in the list returns True without touching the disk.
            For ic = 0 To MyFontList.Count - 1
                If MyFontList(ic).Name = FontName Then Return True
            Next ic
            If System.IO.File.Exists(AppPath & FontName & ".ttf") = True Then
                Dim Ziel_ As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Fonts) & "\"
                Try
                    Dim pfc As New Drawing.Text.PrivateFontCollection()
                    pfc.AddFontFile(AppPath & FontName & ".ttf")
                Catch ex As Exception

                End Try
                ' True is returned once the file exists, even if adding it to the collection
                ' failed, because that exception is swallowed.
                Return True
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    Private nStartPos As Point
    Private nDragPos As Point

    Private Sub Startanzeige_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Both points are needed, because MouseMove computes the new location relative to
            ' where the drag began.
            nStartPos = Location
            nDragPos = PointToScreen(New Point(e.X, e.Y))

        End If

    End Sub

    Private Sub Startanzeige_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim nCurPos As Point = PointToScreen(New Point(e.X, e.Y))

            ' For example, start (100,100), press at (300,200) and cursor at (310,195) give
            ' (110,95).
            Location = New Point((nStartPos.X + nCurPos.X - nDragPos.X), _
                                 (nStartPos.Y + nCurPos.Y - nDragPos.Y))

        End If
    End Sub

    ''' <summary>
    ''' FontInstalled compares only Name; Code is not read here.
    ''' </summary>
    Structure Font_
        Dim Name As String
        Dim Code As String
    End Structure

End Class
