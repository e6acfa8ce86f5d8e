' Fills an application-information object for the license and info dialogs and returns it. It sets
' the license file name, read key, normalized program and user-settings folders, product code and
' major version. It also sets fixed English license messages, localized text lines taken from
' Languege, and main-form display details. Everything runs in one Try block. Any exception is
' logged and the function then returns Nothing, so callers must handle that result.
Imports Engine_PCDLRN.License

Module mdllnformations

    ''' <summary>
    ''' Fills the infos passed ByRef in place and returns it. Values already set on infos are
    ''' overwritten, except members this function never touches.
    ''' </summary>
    Public Function AllLicenseInformations(ByRef infos As MSGBoxComments_ApplicationInformations) As MSGBoxComments_ApplicationInformations
        Try
            With infos
                'for code protection
                .LicenseOrLicenseRequestFile = "PCDOI_license.dat"
                .CodeKeyForReadLicenseOrLicenseRequest = 100
                .ApplicationPath = Application.StartupPath
                .FolderAlleUserSettings = APPSetting.FolderAlleUserEinstellungen
                ' Adds one trailing backslash only when it is missing, e.g. "C:\App" becomes
                ' "C:\App\" while "C:\App\" stays unchanged. An empty folder value becomes just
                ' "\".
                If Not .ApplicationPath.EndsWith("\") Then .ApplicationPath += "\"
                If Not .FolderAlleUserSettings.EndsWith("\") Then .FolderAlleUserSettings += "\"

                ' Copies the module-level DebugMode value as it stands at call time.
                .DebugMode = DebugMode

                .SoftwareCodeKey = License.gintProductCode
                .ApplicationMajorVersion = My.Application.Info.Version.Major

                ' These English messages are fixed here and are not taken from Languege, unlike
                ' the LanguageStrings below.
                .CommentApplicationMajorVersionIsHigherThanInLicense = "The license you are using is not matching to the product"
                .CommentExpiryDateExceeded = "Expiry Date Exceeded"
                .CommentExpiryDateWillBeExceeded1 = "The license will expire in "
                .CommentExpiryDateIsExceeded = "The license is expire since "
                .CommentExpiryDateWillBeExceeded2 = " day(s)."
                .CommentFalsePortlockID = "Portlock ID doesn't match to the license"
                .CommentFalseSoftwareCodeKey = "Wrong Software Code Key"
                ' The dialog title follows the assembly name, so renaming the assembly changes the
                ' title.
                .CommentTitle = My.Application.Info.AssemblyName
                .CommentItIsNotALicenseFile = "It is not a license file"

                .MSGBOXInfoPCDMISHasToBeStarted = "PC-DMIS has to be started!"

                With .LanguageStrings
                    'LizenzenErweiterung-String Name
                    .Lizenz1 = Languege.Lizenz(1) 'Do Not Change
                    .Lizenz2 = Languege.Lizenz(2) 'Do Not Change
                    .Lizenz3 = Languege.Lizenz(3) 'Do Not Change

                    'LicenceRequest-String Name
                    .LicenseRequest1 = Languege.LicenseRequest(1)
                    .LicenseRequest2 = Languege.LicenseRequest(2)
                    .LicenseRequest3 = Languege.LicenseRequest(3)
                    .LicenseRequest4 = Languege.LicenseRequest(4)
                    .LicenseRequest5 = Languege.LicenseRequest(5)
                    .LicenseRequest6 = Languege.LicenseRequest(6)
                    .LicenseRequest7 = Languege.LicenseRequest(7)
                    .LicenseRequest8 = Languege.LicenseRequest(8)
                    .LicenseRequest9 = Languege.LicenseRequest(9)
                    .LicenseRequest10 = Languege.LicenseRequest(10)
                    .LicenseRequest11 = Languege.LicenseRequest(11)
                    .LicenseRequest12 = Languege.LicenseRequest(12)
                    .LicenseRequest13 = Languege.LicenseRequest(13)
                    .LicenseRequest14 = Languege.LicenseRequest(14)
                    .LicenseRequest15 = Languege.LicenseRequest(15)
                    .LicenseRequest16 = Languege.LicenseRequest(16)
                    .LicenseRequest17 = Languege.LicenseRequest(17)

                    ' A new empty list is created on each call, replacing any options the caller
                    ' set earlier.
                    .AdditionalOptions = New List(Of String)
                    ' These lines are indexed by LinesOf members rather than by plain integers as
                    ' in the lists above, and InfoUeberN takes the (N+1)th line.
                    .InfoUeber0 = Languege.InfoUeber(LinesOf.FirstLine)
                    .InfoUeber1 = Languege.InfoUeber(LinesOf.SecondLine)
                    .InfoUeber2 = Languege.InfoUeber(LinesOf.ThirdLine)
                    .InfoUeber3 = Languege.InfoUeber(LinesOf.FourthLine)
                    .InfoUeber4 = Languege.InfoUeber(LinesOf.FifthLine)
                    .InfoUeber5 = Languege.InfoUeber(LinesOf.SixthLine)
                    .InfoUeber6 = Languege.InfoUeber(LinesOf.SeventhLine)
                    .InfoUeber7 = Languege.InfoUeber(LinesOf.EigthLine)
                    .InfoUeber8 = Languege.InfoUeber(LinesOf.NinthLine)
                    .InfoUeber9 = Languege.InfoUeber(LinesOf.TenthLine)
                    .InfoUeber10 = Languege.InfoUeber(LinesOf.EleventhLine)
                    .InfoUeber11 = Languege.InfoUeber(LinesOf.TwelfthLine)
                    .InfoUeber12 = Languege.InfoUeber(LinesOf.ThirteenthLine)
                    .InfoUeber13 = Languege.InfoUeber(LinesOf.FourteenthLine)
                    .InfoUeber14 = Languege.InfoUeber(LinesOf.FifteenthLine)
                    .InfoUeber15 = Languege.InfoUeber(LinesOf.SixteenthLine)
                    .InfoUeber16 = Languege.InfoUeber(LinesOf.SeventeenthLine)
                    .InfoUeber17 = Languege.InfoUeber(LinesOf.EighteenthLine)
                    .InfoUeber18 = Languege.InfoUeber(LinesOf.NineteenthLine)
                    .InfoUeber19 = Languege.InfoUeber(LinesOf.TwentiethLine)
                    .InfoUeber20 = Languege.InfoUeber(LinesOf.TwentyFirstLine)
                    .InfoUeber21 = Languege.InfoUeber(LinesOf.TwentySecondLine)
                    .InfoUeber22 = Languege.InfoUeber(LinesOf.TwentyThirdLine)
                    .InfoUeber23 = Languege.InfoUeber(LinesOf.TwentyFourthLine)
                    .InfoUeber24 = Languege.InfoUeber(LinesOf.TwentyFifthLine)
                    .InfoUeber25 = Languege.InfoUeber(LinesOf.TwentySixthLine) '26 Lines, the 27th Line is not used
                    ''''''''''WARNING''''''''' Variables Transfer by value from APPSettings

                    .InfoUeberIsBETAVersion = APPSetting.IsBETAVersion
                    .InfoUeberUsedCPU = APPSetting.UsedCPU
                End With

                ' FrmHaupt is the default form instance. Its Top and Left below are read once, so
                ' later moves of the form are not reflected.
                .MainForm = FrmHaupt
                .LayoutOptionLight = False
                .PictureLogo = My.Resources.Hexagon_MI_RGB_hires
                ' No additional picture is shown, only the logo set above.
                .PictureAdditional = Nothing
                .Window.Top = FrmHaupt.Top
                .Window.Left = FrmHaupt.Left

                Return infos
            End With
        Catch ex As Exception
            ' Only the stack trace is logged, not the exception message. Because there is no
            ' Return after the Catch, the function ends and returns Nothing.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Function
End Module
