' Replaces part of the maker's in-house framework, which cannot be had: the callback objects that carry server replies to the application.
Imports System.Text

Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>Reply events of TELTANORSocketProxy.</summary>
    Public Class MySocketCallBack
        Public Enum CACHING_MODE
            NO_CACHING
            CACHE_RECORDS
        End Enum

        Public Caching As CACHING_MODE = CACHING_MODE.NO_CACHING
        ''' <summary>True: the proxy raises no progress events for the request.</summary>
        Public SuppressStatus As Boolean
        Private ReadOnly _records As New StringBuilder

        Public Event NotifyProcessCommand(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Public Event NotifyServerTimeout(sender As Object)
        ''' <summary>Raised at the end of a reply, with the data of all its messages when records are cached.</summary>
        Public Event NotifyReceiveComplete(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        Public Sub ResetRecords()
            _records.Clear()
        End Sub

        Friend Sub OnProcessCommand(sender As Object, mh As TELTANORSocketProxy.MessageHeaderNET, info As String, status As TELTANORSocketProxy.ServerRequestStatus)
            If Caching = CACHING_MODE.CACHE_RECORDS AndAlso mh.strStatus = "02" Then _records.Append(info)
            RaiseEvent NotifyProcessCommand(sender, mh, info, status)
            If mh.strStatus = "03" OrElse mh.strStatus = "04" Then
                RaiseEvent NotifyReceiveComplete(sender, mh, If(mh.strStatus = "04", info, _records.ToString()), status)
            End If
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
