Imports Microsoft.AspNet.SignalR.Client

''' <summary>
''' The service's link to the order hub, the SignalR server (registry SignalRURL) through which the
''' shop's programs pass their order signals. Run joins the hub, Dispose leaves it; Run may follow a
''' Dispose, as the service stops and starts again on a restart or a change of database.
''' </summary>
Public Class clsClientSignalRManager
    Implements IDisposable

    Private Const HUB_NAME As String = "OrderHub"
    Private _oConn As HubConnection

    ''' <summary>
    ''' Starts the connection in the background. A hub that does not answer is logged and tried
    ''' again, as is one that stays away longer than the client's own reconnecting (the link closes).
    ''' </summary>
    Public Sub Run()
        Dispose()
        Dim oConn As New HubConnection(mdRegistry.mdRegGetLocalMachineString("SignalRURL", "http://127.0.0.1:8084/"))
        _oConn = oConn
        oConn.CreateHubProxy(HUB_NAME)
        AddHandler oConn.StateChanged, Sub(st) clsCommon.LogException($"SignalR {st.OldState} -> {st.NewState}", Nothing, oConn.Url)
        AddHandler oConn.Closed, Sub() Threading.Tasks.Task.Delay(5000).ContinueWith(Sub(t) Join(oConn))
        Join(oConn)
    End Sub

    ''' <summary>Starts oConn unless the service has left it (Dispose or a new Run).</summary>
    Private Sub Join(ByVal oConn As HubConnection)
        If oConn IsNot _oConn Then Exit Sub
        oConn.Start().ContinueWith(Sub(t) If t.IsFaulted Then clsCommon.LogException("SignalR.Start.Error ", t.Exception.GetBaseException(), ""))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _oConn IsNot Nothing Then
            Dim oConn As HubConnection = _oConn
            _oConn = Nothing
            oConn.Dispose()
        End If
    End Sub
End Class
