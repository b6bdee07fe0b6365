' Replaces part of the maker's in-house framework, which cannot be had: the interface of the application's main window.
Namespace TELTANORSystem.TELTANORNetBase
    Public Interface ITerminator
        Sub DisplayStatus(msg As String)
        Sub TerminateApplication(sender As Object, reason As String)
    End Interface
End Namespace
