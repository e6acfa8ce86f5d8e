' Platzhalter (Stand-in) für die Bibliothek "Engine_PCDLRN" des Herstellers (Start und Ende des
' Messprogramm-Hosts, Lizenz). Nur die Mitglieder, die das Programm aufruft:
'   ClassDimension - nur der Typ (das Programm hält Listen davon).
'   PCDMIS         - ApplicationCanBeStart (läuft das Programm schon?), Host starten/beenden, zuletzt
'                    benutzte Host-Version. Der Host ist der Platzhalter in PCDLRN.vb, erreicht mit
'                    CreateObject("PCDLRN.Application").
'   License        - Lizenzprüfung. Der Platzhalter verweigert IMMER: ReadLicenseOrLicenseRequestFile
'                    meldet, dass keine Lizenzdatei vorliegt, und liefert Valid = False, gleich welche
'                    Datei, welcher Schlüssel, welche Einstellung.
'                    Show... zeigen die Angaben in einer einfachen MessageBox.
' Das erste Argument der Aufrufe (der Ordner der Benutzereinstellungen) braucht der Platzhalter nicht.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Engine_PCDLRN

    ''' <summary>
    ''' Ein Maß eines Messprogramms. Das Programm benutzt nur den Typ.
    ''' </summary>
    Public Class ClassDimension
    End Class

    Public Class PCDMIS

        ' Ablage der zuletzt gestarteten Host-Version (VB-Einstellungen unter HKEY_CURRENT_USER).
        Private Const Ablage As String = "Engine_PCDLRN"
        Private Const AblageAbschnitt As String = "PCDMIS"
        Private Const AblageSchluessel As String = "LastUsedVersion"

        ''' <summary>
        ''' True, wenn kein anderer Prozess mit diesem Namen läuft (das Programm darf nur einmal laufen).
        ''' </summary>
        Public Function ApplicationCanBeStart(Anwendungsname As String) As Boolean
            Dim EigeneId As Integer = Process.GetCurrentProcess().Id
            For Each Prozess As Process In Process.GetProcessesByName(Anwendungsname)
                If Prozess.Id <> EigeneId Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Beendet den Host: Quit auf der Anwendung, danach werden noch laufende Host-Prozesse (PCDLRN)
        ''' geschlossen, wenn nötig nach 10 s beendet. True, wenn keiner mehr läuft.
        ''' </summary>
        Public Function ClosePCDMISProces(OrdnerBenutzereinstellungen As String, App As PCDLRN.Application) As Boolean
            If App IsNot Nothing Then App.Quit()
            For Each Prozess As Process In Process.GetProcessesByName("PCDLRN")
                Prozess.CloseMainWindow()
                If Not Prozess.WaitForExit(10000) Then Prozess.Kill()
            Next
            Return Process.GetProcessesByName("PCDLRN").Length = 0
        End Function

        ''' <summary>
        ''' Versionstext des zuletzt mit StartPCDMISProces gestarteten Hosts, "" wenn noch keiner
        ''' gestartet wurde. Der Schalter der Aufrufer ändert beim Platzhalter nichts.
        ''' </summary>
        Public Function GetLastUsedPCDMISVersion(Ordner As String, Schalter As Boolean) As String
            Return GetSetting(Ablage, AblageAbschnitt, AblageSchluessel, "")
        End Function

        ''' <summary>
        ''' Macht aus einem Versionstext die Versionsnummer (die erste Zahlenfolge mit Punkten), z.B.
        ''' "Version 5.1 (Build 7)" ergibt "5.1". Ohne Zahl "".
        ''' </summary>
        Public Function ConvertPCDMISVersionStringToVersion(OrdnerBenutzereinstellungen As String, VersionString As String) As String
            Return Regex.Match(If(VersionString, ""), "\d+(\.\d+)*").Value
        End Function

        ''' <summary>
        ''' Startet den Host und gibt seine Anwendung zurück. Es gibt nur den einen Platzhalter-Host;
        ''' Version wählt nichts aus. Dessen Versionstext wird als zuletzt benutzte Version abgelegt.
        ''' Der Schalter der Aufrufer ändert beim Platzhalter nichts.
        ''' </summary>
        Public Function StartPCDMISProces(OrdnerBenutzereinstellungen As String, Sichtbar As Boolean, Version As String, Schalter As Boolean) As PCDLRN.Application
            ' Der Host-Prozess (PCDLRN.exe, siehe Host.vb) wird gestartet, wenn keiner läuft.
            If Process.GetProcessesByName("PCDLRN").Length = 0 Then
                Process.Start("mono", """" & GetType(PCDLRN.Application).Assembly.Location & """")
            End If
            Dim App As PCDLRN.Application = CType(CreateObject("PCDLRN.Application"), PCDLRN.Application)
            App.Visible = Sichtbar
            SaveSetting(Ablage, AblageAbschnitt, AblageSchluessel, CStr(App.VersionString))
            Return App
        End Function

    End Class

    ''' <summary>
    ''' Lizenz. Der Platzhalter verweigert immer (Valid = False).
    ''' </summary>
    Public Class License

        ''' <summary>
        ''' Zeilen der Texte "InfoUeber" in den Sprachdateien (Index 0 ist leer, die erste Zeile ist 1).
        ''' </summary>
        Public Enum LinesOf
            FirstLine = 1
            SecondLine = 2
            ThirdLine = 3
            FourthLine = 4
            FifthLine = 5
            SixthLine = 6
            SeventhLine = 7
            EigthLine = 8
            NinthLine = 9
            TenthLine = 10
            EleventhLine = 11
            TwelfthLine = 12
            ThirteenthLine = 13
            FourteenthLine = 14
            FifteenthLine = 15
            SixteenthLine = 16
            SeventeenthLine = 17
            EighteenthLine = 18
            NineteenthLine = 19
            TwentiethLine = 20
            TwentyFirstLine = 21
            TwentySecondLine = 22
            TwentyThirdLine = 23
            TwentyFourthLine = 24
            TwentyFifthLine = 25
            TwentySixthLine = 26
        End Enum

        Public Structure WindowPos
            Public Top As Integer
            Public Left As Integer
        End Structure

        ''' <summary>
        ''' Texte aus der Sprachdatei für die Lizenz- und Info-Anzeige.
        ''' </summary>
        Public Structure LanguageStrings_
            Public Lizenz1 As String
            Public Lizenz2 As String
            Public Lizenz3 As String
            Public LicenseRequest1 As String
            Public LicenseRequest2 As String
            Public LicenseRequest3 As String
            Public LicenseRequest4 As String
            Public LicenseRequest5 As String
            Public LicenseRequest6 As String
            Public LicenseRequest7 As String
            Public LicenseRequest8 As String
            Public LicenseRequest9 As String
            Public LicenseRequest10 As String
            Public LicenseRequest11 As String
            Public LicenseRequest12 As String
            Public LicenseRequest13 As String
            Public LicenseRequest14 As String
            Public LicenseRequest15 As String
            Public LicenseRequest16 As String
            Public LicenseRequest17 As String
            Public AdditionalOptions As List(Of String)
            Public InfoUeber0 As String
            Public InfoUeber1 As String
            Public InfoUeber2 As String
            Public InfoUeber3 As String
            Public InfoUeber4 As String
            Public InfoUeber5 As String
            Public InfoUeber6 As String
            Public InfoUeber7 As String
            Public InfoUeber8 As String
            Public InfoUeber9 As String
            Public InfoUeber10 As String
            Public InfoUeber11 As String
            Public InfoUeber12 As String
            Public InfoUeber13 As String
            Public InfoUeber14 As String
            Public InfoUeber15 As String
            Public InfoUeber16 As String
            Public InfoUeber17 As String
            Public InfoUeber18 As String
            Public InfoUeber19 As String
            Public InfoUeber20 As String
            Public InfoUeber21 As String
            Public InfoUeber22 As String
            Public InfoUeber23 As String
            Public InfoUeber24 As String
            Public InfoUeber25 As String
            Public InfoUeberIsBETAVersion As Boolean
            Public InfoUeberUsedCPU As String
        End Structure

        ''' <summary>
        ''' Angaben des Programms für das Lesen der Lizenz und die Anzeigen.
        ''' </summary>
        Public Structure MSGBoxComments_ApplicationInformations
            Public LicenseOrLicenseRequestFile As String
            Public CodeKeyForReadLicenseOrLicenseRequest As Integer
            Public ApplicationPath As String
            Public FolderAlleUserSettings As String
            Public DebugMode As Boolean
            Public SoftwareCodeKey As Integer
            Public ApplicationMajorVersion As Integer
            Public CommentApplicationMajorVersionIsHigherThanInLicense As String
            Public CommentExpiryDateExceeded As String
            Public CommentExpiryDateWillBeExceeded1 As String
            Public CommentExpiryDateIsExceeded As String
            Public CommentExpiryDateWillBeExceeded2 As String
            Public CommentFalsePortlockID As String
            Public CommentFalseSoftwareCodeKey As String
            Public CommentTitle As String
            Public CommentItIsNotALicenseFile As String
            Public MSGBOXInfoPCDMISHasToBeStarted As String
            Public LanguageStrings As LanguageStrings_
            Public MainForm As Form
            Public LayoutOptionLight As Boolean
            Public PictureLogo As Image
            Public PictureAdditional As Image
            Public Window As WindowPos
        End Structure

        ''' <summary>
        ''' Ergebnis der Lizenzprüfung.
        ''' </summary>
        Public Class LicenseInfos
            Public Property Valid As Boolean
            Public Property CustomerName As String
            Public Property Plant As String
            Public Property DongleID As String
            Public Property OrderNumber As String
            Public Property Version As String
            Public Property Volume As Integer
            Public Property [Type] As Integer
            Public Property ExpiryDate As String
        End Class

        ''' <summary>
        ''' Der Platzhalter verweigert immer: er meldet, dass keine Lizenzdatei vorliegt (mit dem Text
        ''' des Aufrufers), und das Ergebnis hat Valid = False. Es wird keine Datei gelesen.
        ''' </summary>
        Public Function ReadLicenseOrLicenseRequestFile(Infos As MSGBoxComments_ApplicationInformations) As LicenseInfos
            MessageBox.Show(Infos.CommentItIsNotALicenseFile, Infos.CommentTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return New LicenseInfos With {.Valid = False}
        End Function

        ''' <summary>
        ''' Zeigt das Ergebnis der Lizenzprüfung in einer MessageBox. Gibt zurück, ob die Lizenz gültig
        ''' ist (beim Platzhalter nie).
        ''' </summary>
        Public Function ShowLicenseInformations(Infos As MSGBoxComments_ApplicationInformations) As Boolean
            Dim Lizenz As New LicenseInfos With {.Valid = False}
            Dim Text As String = "License file: " & Infos.LicenseOrLicenseRequestFile & vbCrLf &
                                 "Valid: " & If(Lizenz.Valid, "Yes", "No") & vbCrLf &
                                 "Customer: " & Lizenz.CustomerName & vbCrLf &
                                 "Plant: " & Lizenz.Plant & vbCrLf &
                                 "Dongle ID: " & Lizenz.DongleID & vbCrLf &
                                 "Order number: " & Lizenz.OrderNumber & vbCrLf &
                                 "Version: " & Lizenz.Version & vbCrLf &
                                 "Expiry date: " & Lizenz.ExpiryDate
            MessageBox.Show(Text, Infos.CommentTitle)
            Return Lizenz.Valid
        End Function

        ''' <summary>
        ''' Zeigt die Angaben zum Programm in einer MessageBox.
        ''' </summary>
        Public Function ShowApplicationInfos(Infos As MSGBoxComments_ApplicationInformations) As Boolean
            Dim Lizenz As New LicenseInfos With {.Valid = False}
            Dim Text As String = Infos.CommentTitle & vbCrLf &
                                 "Major version: " & Infos.ApplicationMajorVersion & vbCrLf &
                                 "CPU: " & Infos.LanguageStrings.InfoUeberUsedCPU & vbCrLf &
                                 "Beta version: " & If(Infos.LanguageStrings.InfoUeberIsBETAVersion, "Yes", "No") & vbCrLf &
                                 "Program folder: " & Infos.ApplicationPath & vbCrLf &
                                 "Settings folder: " & Infos.FolderAlleUserSettings & vbCrLf &
                                 "License valid: " & If(Lizenz.Valid, "Yes", "No")
            MessageBox.Show(Text, Infos.CommentTitle)
            Return True
        End Function

    End Class

End Namespace
