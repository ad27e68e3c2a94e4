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

    ''' <summary>Starts the connection in the background; a hub that does not answer is logged.</summary>
    Public Sub Run()
        Dispose()
        _oConn = New HubConnection(mdRegistry.mdRegGetLocalMachineString("SignalRURL", "http://127.0.0.1:8084/"))
        _oConn.CreateHubProxy(HUB_NAME)
        AddHandler _oConn.StateChanged, Sub(st) clsCommon.LogException($"SignalR {st.OldState} -> {st.NewState}", Nothing, _oConn?.Url)
        _oConn.Start().ContinueWith(Sub(t) If t.IsFaulted Then clsCommon.LogException("SignalR.Start.Error ", t.Exception.GetBaseException(), ""))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _oConn IsNot Nothing Then
            _oConn.Dispose()
            _oConn = Nothing
        End If
    End Sub
End Class
