''' <summary>
''' Declares the form class; its body defines no members or handlers.
''' </summary>
Public Class frm_AuflistungListen

End Class
