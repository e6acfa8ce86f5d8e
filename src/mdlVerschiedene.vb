Imports System.Security.Principal

''' <summary>
''' Verschiedenes: Fenstertitel, Versionstext, Administratorrechte und der Delegat für Invoke.
''' </summary>
Partial Module mdlVerschiedene

    ''' <summary>
    ''' Delegat ohne Parameter und Rückgabe, für Me.Invoke(New AusrufD(Sub() ...)).
    ''' </summary>
    Public Delegate Sub AusrufD()

    ''' <summary>
    ''' Setzt den Fenstertitel aus dem Grundtitel und einem Zusatz zusammen, z.B.
    ''' "PCDMISOI  Version 1.0.0.0" und die Platznummer unter der Maus. Der Zusatz bringt seine
    ''' Leerzeichen selbst mit.
    ''' </summary>
    Public Function NewTitle(ByVal Titel As String, ByVal Zusatz As String) As String
        Return Titel & Zusatz
    End Function

    ''' <summary>
    ''' Versionstext der Anwendung: mit MitWortVersion "Version 1.2.3.4", sonst nur "1.2.3.4"; bei
    ''' einer BETA-Version wird " BETA" angehängt.
    ''' </summary>
    Public Function AktuellerTitel(ByVal IstBetaVersion As Boolean, ByVal MitWortVersion As Boolean) As String
        Dim Titel As String = Application.ProductVersion
        If MitWortVersion Then Titel = "Version " & Titel
        If IstBetaVersion Then Titel &= " BETA"
        Return Titel
    End Function

    ''' <summary>
    ''' True, wenn die Anwendung mit Administratorrechten läuft.
    ''' </summary>
    Public Function IsAdmin() As Boolean
        Try
            Dim Benutzer As New WindowsPrincipal(WindowsIdentity.GetCurrent())
            Return Benutzer.IsInRole(WindowsBuiltInRole.Administrator)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

End Module
