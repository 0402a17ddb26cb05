Imports MSTSCLib

Namespace AxMSTSCLib
''' <summary>
''' With no class interface generated, COM reaches this object only through IMsTscAxEvents, which is
''' the interface the client uses to fire its events.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class AxMsRdpClient2aEventMulticaster
    Implements IMsTscAxEvents

    ''' <summary>
    ''' Every event goes to this one control and names it as sender, so handlers see the hosting
    ''' control rather than this object. A Nothing parent would throw on the first event.
    ''' </summary>
    Dim parent As AxMsRdpClient2a
    ''' <summary>
    ''' The parent must be set before the sink is attached to the client, because events can arrive
    ''' as soon as it is.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient2a)
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Each event builds a fresh args object and forwards it. Overridable lets a derived sink
    ''' intercept an event before the hosting control sees it.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements IMsTscAxEvents.OnConnecting
        Dim e As New System.EventArgs()
        parent.OnOnConnecting(parent, e)
    End Sub

    Public Overridable Sub OnConnected() Implements IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs()
        parent.OnOnConnected(parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs()
        parent.OnOnLoginComplete(parent, e)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As System.Int32) Implements IMsTscAxEvents.OnDisconnected
        Dim e As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.OnOnDisconnected(parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs()
        parent.OnOnEnterFullScreenMode(parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs()
        parent.OnOnLeaveFullScreenMode(parent, e)
    End Sub

    ''' <summary>
    ''' The channel name and data are passed on untouched, and no channel filtering happens here.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As System.String, ByVal data As System.String) Implements IMsTscAxEvents.OnChannelReceivedData
        Dim e As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.OnOnChannelReceivedData(parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs()
        parent.OnOnRequestGoFullScreen(parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs()
        parent.OnOnRequestLeaveFullScreen(parent, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As System.Int32) Implements IMsTscAxEvents.OnFatalError
        Dim e As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.OnOnFatalError(parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As System.Int32) Implements IMsTscAxEvents.OnWarning
        Dim e As New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.OnOnWarning(parent, e)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As System.Int32, ByVal height As System.Int32) Implements IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.OnOnRemoteDesktopSizeChange(parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs()
        parent.OnOnIdleTimeoutNotification(parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs()
        parent.OnOnRequestContainerMinimize(parent, e)
    End Sub

    ''' <summary>
    ''' Whatever the hosting control's handlers return is handed back to the client unchanged, so
    ''' the answer to the close request is decided by the application, not here.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As System.Boolean Implements IMsTscAxEvents.OnConfirmClose
        Dim e As New IMsTscAxEvents_OnConfirmCloseEvent()
        Dim m As Boolean = parent.OnOnConfirmClose(parent, e)
        Return m
    End Function

    ''' <summary>
    ''' The Boolean from the hosting control goes straight back to the client, so the application's
    ''' handlers decide the outcome for this public key.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As System.String) As System.Boolean Implements IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        Dim m As Boolean = parent.OnOnReceivedTSPublicKey(parent, e)
        Return m
    End Function

    ''' <summary>
    ''' The continue state chosen by the hosting control is returned to the client as is. This is
    ''' the only reconnect event here whose result flows back.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As System.Int32, ByVal attemptCount As System.Int32) As MSTSCLib.AutoReconnectContinueState Implements IMsTscAxEvents.OnAutoReconnecting
        Dim e As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        Dim m As MSTSCLib.AutoReconnectContinueState = parent.OnOnAutoReconnecting(parent, e)
        Return m
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs()
        parent.OnOnAuthenticationWarningDisplayed(parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs()
        parent.OnOnAuthenticationWarningDismissed(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As System.String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As System.Boolean) Implements IMsTscAxEvents.OnRemoteProgramResult
        Dim e As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.OnOnRemoteProgramResult(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As System.Boolean, ByVal uDisplayInformation As System.UInt32) Implements IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.OnOnRemoteProgramDisplayed(parent, e)
    End Sub

    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As System.Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.OnOnRemoteWindowDisplayed(parent, e)
        ' The handlers may replace e.hwnd, and assigning it back to the ByRef argument is the only
        ' way their change reaches the remote desktop client. Without this line, the client keeps
        ' the handle it passed in.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As System.Int32) Implements IMsTscAxEvents.OnLogonError
        Dim e As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.OnOnLogonError(parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As System.Int32) Implements IMsTscAxEvents.OnFocusReleased
        Dim e As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.OnOnFocusReleased(parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As System.String) Implements IMsTscAxEvents.OnUserNameAcquired
        Dim e As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.OnOnUserNameAcquired(parent, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As System.Boolean) Implements IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.OnOnMouseInputModeChanged(parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As System.String) Implements IMsTscAxEvents.OnServiceMessageReceived
        Dim e As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.OnOnServiceMessageReceived(parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs()
        parent.OnOnConnectionBarPullDown(parent, e)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As System.UInt32, ByVal bandwidth As System.Int32, ByVal rtt As System.Int32) Implements IMsTscAxEvents.OnNetworkStatusChanged
        Dim e As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.OnOnNetworkStatusChanged(parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New System.EventArgs()
        parent.OnOnDevicesButtonPressed(parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements IMsTscAxEvents.OnAutoReconnected
        Dim e As New System.EventArgs()
        parent.OnOnAutoReconnected(parent, e)
    End Sub

    ''' <summary>
    ''' Unlike OnAutoReconnecting, this variant returns nothing, so handlers can only observe the
    ''' attempt count and limit, not steer the reconnect.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As System.Int32, ByVal networkAvailable As System.Boolean, ByVal attemptCount As System.Int32, ByVal maxAttemptCount As System.Int32) Implements IMsTscAxEvents.OnAutoReconnecting2
        Dim e As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.OnOnAutoReconnecting2(parent, e)
    End Sub

End Class
End Namespace
