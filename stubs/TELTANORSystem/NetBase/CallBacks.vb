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
        ' A handler already attached is not attached again: the status strip attaches its handlers
        ' anew on every progress update and expects one call per event.
        Public Delegate Sub SenderHandler(sender As Object)
        Public Delegate Sub ProgressHandler(sender As Object, progress As Integer, MSG As String)
        Private _start, _close As SenderHandler
        Private _progress As ProgressHandler

        Private Shared Function Attach(Of T As Class)(list As [Delegate], value As [Delegate]) As T
            If list IsNot Nothing AndAlso Array.IndexOf(list.GetInvocationList(), value) >= 0 Then Return TryCast(list, T)
            Return TryCast([Delegate].Combine(list, value), T)
        End Function

        Public Custom Event StartProgress As SenderHandler
            AddHandler(value As SenderHandler)
                _start = Attach(Of SenderHandler)(_start, value)
            End AddHandler
            RemoveHandler(value As SenderHandler)
                _start = CType([Delegate].Remove(_start, value), SenderHandler)
            End RemoveHandler
            RaiseEvent(sender As Object)
                If _start IsNot Nothing Then _start(sender)
            End RaiseEvent
        End Event

        Public Custom Event Progress As ProgressHandler
            AddHandler(value As ProgressHandler)
                _progress = Attach(Of ProgressHandler)(_progress, value)
            End AddHandler
            RemoveHandler(value As ProgressHandler)
                _progress = CType([Delegate].Remove(_progress, value), ProgressHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, progress As Integer, MSG As String)
                If _progress IsNot Nothing Then _progress(sender, progress, MSG)
            End RaiseEvent
        End Event

        Public Custom Event CloseProgress As SenderHandler
            AddHandler(value As SenderHandler)
                _close = Attach(Of SenderHandler)(_close, value)
            End AddHandler
            RemoveHandler(value As SenderHandler)
                _close = CType([Delegate].Remove(_close, value), SenderHandler)
            End RemoveHandler
            RaiseEvent(sender As Object)
                If _close IsNot Nothing Then _close(sender)
            End RaiseEvent
        End Event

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
