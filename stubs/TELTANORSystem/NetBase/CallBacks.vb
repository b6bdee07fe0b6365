' Replaces part of the maker's in-house framework, which cannot be had: the callback objects that carry server replies to the application.
Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>Reply events of TELTANORSocketProxy.</summary>
    Public Class MySocketCallBack
        Public Enum CACHING_MODE
            NO_CACHING
        End Enum

        Public Caching As CACHING_MODE = CACHING_MODE.NO_CACHING
        ''' <summary>True: the proxy raises no progress events for the request.</summary>
        Public SuppressStatus As Boolean

        Public Event NotifyProcessCommand(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Public Event NotifyServerTimeout(sender As Object)

        ''' <summary>Each reply message goes to NotifyProcessCommand as it comes: no records are kept to reset.</summary>
        Public Sub ResetRecords()
        End Sub

        Friend Sub OnProcessCommand(sender As Object, mh As TELTANORSocketProxy.MessageHeaderNET, info As String, status As TELTANORSocketProxy.ServerRequestStatus)
            RaiseEvent NotifyProcessCommand(sender, mh, info, status)
        End Sub

        Friend Sub OnServerTimeout(sender As Object)
            RaiseEvent NotifyServerTimeout(sender)
        End Sub
    End Class

    ''' <summary>Progress of a server request, raised by TELTANORSocketProxy around each request.</summary>
    Public Class MyProgressCallBack
        Public Event StartProgress(sender As Object)
        Public Event Progress(sender As Object, progress As Integer, MSG As String)
        Public Event CloseProgress(sender As Object)

        Friend Sub OnStartProgress(sender As Object)
            RaiseEvent StartProgress(sender)
        End Sub

        Friend Sub OnProgress(sender As Object, progress As Integer, msg As String)
            RaiseEvent Progress(sender, progress, msg)
        End Sub

        Friend Sub OnCloseProgress(sender As Object)
            RaiseEvent CloseProgress(sender)
        End Sub
    End Class

    ''' <summary>Reports that the master files asked for with QSSXDSProxy.GetRequestedMF have arrived.</summary>
    Public Class MyXDSCallBack
        Public Event DoneGettingMF(sender As Object)

        Friend Sub OnDoneGettingMF()
            RaiseEvent DoneGettingMF(Me)
        End Sub
    End Class
End Namespace
