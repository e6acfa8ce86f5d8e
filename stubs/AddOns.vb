' Platzhalter (Stand-in) für die Add-ons des Programms (je ein Namespace PCDOIAddOn_<Zugriffspunkt>).
' Die Add-ons sind hier nicht installiert: AddOnsClass.Main tut nichts, außer über Trace zu sagen,
' dass es für ein nicht installiertes Add-on steht. Aufgerufen in mdlAddOnsAccessPoints.vb.
Imports System.Diagnostics

Friend Module AddOnPlatzhalter

    Friend Sub NichtInstalliert(AddOn As String)
        Trace.WriteLine("Add-on " & AddOn & " is not installed (stand-in, nothing runs).")
    End Sub

End Module

Namespace PCDOIAddOn_OnStartOfOperatorInterface
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_OnStartOfOperatorInterface")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterPartProgramWasOpen
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterPartProgramWasOpen")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterCreatingFileForSettingsByPalletRun
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterCreatingFileForSettingsByPalletRun")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_BeforeProgramStart
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_BeforeProgramStart")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_BeforeClosingPartProgram
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_BeforeClosingPartProgram")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterClosingPartProgram
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterClosingPartProgram")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterReceivedDataFromBarCodeReader
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterReceivedDataFromBarCodeReader")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterReceivedDataFromBarCodeReaderByTextbox
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterReceivedDataFromBarCodeReaderByTextbox")
        End Sub
    End Class
End Namespace

Namespace PCDOIAddOn_AfterClosingOfPictureForm
    Public Class AddOnsClass
        Public Sub New()
        End Sub

        Public Sub Main(Objekte As List(Of Object))
            NichtInstalliert("PCDOIAddOn_AfterClosingOfPictureForm")
        End Sub
    End Class
End Namespace
