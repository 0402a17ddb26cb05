' Forwards callbacks from the Remote Desktop ActiveX control to an AxMsRdpClient6 wrapper. The
' class implements the COM event interface IMsTscAxEvents, and the constructor binds it to its
' parent. Each callback packs its native arguments into an EventArgs or a per-event argument
' object, then calls the parent's matching raise method with the parent as sender. Three callbacks
' are functions: confirm-close, public key and auto-reconnect. They return whatever the parent's
' raise method returns, so the wrapper's side decides the answer given back to the control.
Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None stops COM from generating a class interface, so COM callers reach this
''' object only through the interfaces it implements, here IMsTscAxEvents.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient6EventMulticaster
    Implements MSTSCLib.IMsTscAxEvents
    ''' <summary>
    ''' Set once by the constructor and read by every callback. If it is Nothing, the first incoming
    ''' event throws a NullReferenceException inside the COM callback.
    ''' </summary>
    Dim parentControl As AxMsRdpClient6
    ''' <summary>
    ''' The parent must be a live wrapper before the control can fire events into this object,
    ''' because no callback checks the reference.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient6)
        parentControl = parent
    End Sub
    ''' <summary>
    ''' Parameterless events each get a fresh EventArgs. The sender passed on is the wrapper, not
    ''' this multicaster, so handlers see the control they subscribed to.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnConnecting(parentControl, e)
    End Sub
    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnConnected(parentControl, e)
    End Sub
    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnLoginCompleted(parentControl, e)
    End Sub
    ''' <summary>
    ''' The disconnect reason code is copied unchanged into the event object. No translation or
    ''' range check happens here.
    ''' </summary>
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parentControl.raiseOnDisconnected(parentControl, e)
    End Sub
    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnEnterFullScreenMode(parentControl, e)
    End Sub
    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnLeaveFullScreenMode(parentControl, e)
    End Sub
    ''' <summary>
    ''' Channel name and payload are handed over as the strings the control supplied, with no
    ''' decoding or splitting.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parentControl.raiseOnChannelReceivedData(parentControl, e)
    End Sub
    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnRequestGoFullScreen(parentControl, e)
    End Sub
    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnRequestLeaveFullScreen(parentControl, e)
    End Sub
    ''' <summary>
    ''' The error code passes through untouched, as does the warning code in OnWarning below.
    ''' </summary>
    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parentControl.raiseOnFatalError(parentControl, e)
    End Sub
    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
        parentControl.raiseOnWarning(parentControl, e)
    End Sub
    ''' <summary>
    ''' Width and height are forwarded as given. For example, 1920 and 1080 arrive in the event
    ''' object as those same two integers.
    ''' </summary>
    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parentControl.raiseOnRemoteDesktopSizeChange(parentControl, e)
    End Sub
    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnIdleTimeoutNotification(parentControl, e)
    End Sub
    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnRequestContainerMinimize(parentControl, e)
    End Sub
    ''' <summary>
    ''' The event object takes no constructor arguments. Assigning to the function name sets the
    ''' Boolean returned to the control, and that value is exactly what raiseOnConfirmClose returns.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent
        OnConfirmClose = parentControl.raiseOnConfirmClose(parentControl, e)
    End Function
    ''' <summary>
    ''' The public key string is wrapped and forwarded. The Boolean the control receives is the
    ''' raise method's result, so handlers on the wrapper determine it.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        OnReceivedTSPublicKey = parentControl.raiseOnReceivedTSPublicKey(parentControl, e)
    End Function
    ''' <summary>
    ''' Both the reason and the attempt count are passed on. The AutoReconnectContinueState returned
    ''' to the control comes straight from raiseOnAutoReconnecting, letting the wrapper's side steer
    ''' the reconnect.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        OnAutoReconnecting = parentControl.raiseOnAutoReconnecting(parentControl, e)
    End Function
    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnAuthenticationWarningDisplayed(parentControl, e)
    End Sub
    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnAuthenticationWarningDismissed(parentControl, e)
    End Sub
    ''' <summary>
    ''' The program name, result code and executable flag are bundled in that order into the event
    ''' object.
    ''' </summary>
    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parentControl.raiseOnRemoteProgramResult(parentControl, e)
    End Sub
    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parentControl.raiseOnRemoteProgramDisplayed(parentControl, e)
    End Sub
    ''' <summary>
    ''' hWnd is ByRef, so this callback can hand a handle back to the control. It is copied into the
    ''' event object before handlers run.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hWnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hWnd, windowAttribute)
        parentControl.raiseOnRemoteWindowDisplayed(parentControl, e)
        ' Copy-back must follow the raise call. Any change a handler makes to e.hwnd reaches the
        ' caller only through this assignment. Without it, the control would see the original
        ' handle.
        hWnd = e.hwnd
    End Sub
    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parentControl.raiseOnLogonError(parentControl, e)
    End Sub
    ''' <summary>
    ''' The direction integer is forwarded as is. Its meaning is left to handlers.
    ''' </summary>
    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parentControl.raiseOnFocusReleased(parentControl, e)
    End Sub
    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parentControl.raiseOnUserNameAcquired(parentControl, e)
    End Sub
    ''' <summary>
    ''' The relative-mouse flag is passed through unchanged, with True or False carried directly
    ''' into the event object.
    ''' </summary>
    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parentControl.raiseOnMouseInputModeChanged(parentControl, e)
    End Sub
    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parentControl.raiseOnServiceMessageReceived(parentControl, e)
    End Sub
    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnConnectionBarPullDown(parentControl, e)
    End Sub
    ''' <summary>
    ''' Quality level is unsigned while bandwidth and round-trip time are signed integers. All three
    ''' are stored in the order received.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parentControl.raiseOnNetworkStatusChanged(parentControl, e)
    End Sub
    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnDevicesButtonPressed(parentControl, e)
    End Sub
    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As EventArgs = New EventArgs
        parentControl.raiseOnAutoReconnected(parentControl, e)
    End Sub
    ''' <summary>
    ''' Unlike OnAutoReconnecting, this variant is a Sub, so nothing flows back to the control. Its
    ''' four values, including the network-available flag and the maximum attempt count, are only
    ''' reported to handlers.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parentControl.raiseOnAutoReconnecting2(parentControl, e)
    End Sub
End Class
End Namespace
