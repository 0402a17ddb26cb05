' Receives the Remote Desktop client's callbacks through the MSTSCLib.IMsTscAxEvents interface and
' turns each one into an event on the AxMsRdpClient7NotSafeForScripting wrapper it was built for.
' Every callback follows the same path: it packs the arguments into a fresh event object, or a
' plain EventArgs where there are none, then calls the matching Raise method on the stored parent,
' passing the parent as sender. The only state shared across calls is that parent reference, set
' once in the constructor, so each event object lives for a single callback. Three callbacks
' return a value and one takes a ByRef window handle; in those, the answer flows back the other
' way and is read from the event object only after the Raise call has returned.
Imports System.Runtime.InteropServices

Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None keeps COM from generating a class interface. COM callers therefore reach
''' this object only through the interfaces it implements, here IMsTscAxEvents.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> _
Public Class AxMsRdpClient7NotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' Every event is forwarded to this wrapper, which is also passed as sender. It is never
    ''' reassigned after construction, and if it is Nothing the first callback throws a
    ''' NullReferenceException when it calls a Raise method.
    ''' </summary>
    Private parent As AxMsRdpClient7NotSafeForScripting
    ''' <summary>
    ''' Takes the wrapper whose Raise methods the callbacks will call. No other setup is done or
    ''' needed before callbacks can be forwarded.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient7NotSafeForScripting)
        MyBase.New()
        Me.parent = parent
    End Sub

    'Methods that act as a trampoline to fire events in the control.
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
    	' Callbacks without arguments still build a new EventArgs on each call rather than sharing
    	' one. The sender is the wrapper, not this sink, so handlers see the control they
    	' subscribed to.
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnConnecting(parent, e)
    End Sub
    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnConnected(parent, e)
    End Sub
    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnLoginComplete(parent, e)
    End Sub
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
    	' discReason goes into the event object unchanged. No value is checked or mapped here, so
    	' whatever integer the client reports reaches the handlers.
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent = New AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason)
    	parent.RaiseOnDisconnected(parent, e)
    End Sub
    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnEnterFullScreenMode(parent, e)
    End Sub
    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnLeaveFullScreenMode(parent, e)
    End Sub
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
    	' The channel name and the data string are passed through as received, in that order.
    	' Nothing here splits, trims or decodes the data.
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent = New AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
    	parent.RaiseOnChannelReceivedData(parent, e)
    End Sub
    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnRequestGoFullScreen(parent, e)
    End Sub
    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnRequestLeaveFullScreen(parent, e)
    End Sub
    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode)
    	parent.RaiseOnFatalError(parent, e)
    End Sub
    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnWarningEvent = New AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode)
    	parent.RaiseOnWarning(parent, e)
    End Sub
    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
    	' width and height are copied into the event object in that order with no scaling or
    	' validation. For example, a callback with 1920 and 1080 builds an event from (1920,
    	' 1080).
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
    	parent.RaiseOnRemoteDesktopSizeChange(parent, e)
    End Sub
    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnIdleTimeoutNotification(parent, e)
    End Sub
    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnRequestContainerMinimize(parent, e)
    End Sub
    ''' <summary>
    ''' This is a Function rather than a Sub because the client expects a Boolean back. The Raise
    ''' call must come before the read below, or the client would always get the starting value.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent = New AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent()
    	parent.RaiseOnConfirmClose(parent, e)
    	' The client gets the answer the wrapper stored in pfAllowClose. If no handler is
    	' attached, it gets the value the event object started with.
    	return e.pfAllowClose
    End Function
    ''' <summary>
    ''' publicKey is handed to the handlers unchanged. The Boolean returned comes from the event
    ''' object, not from anything computed in this method.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
    	parent.RaiseOnReceivedTSPublicKey(parent, e)
    	' pfContinueLogon is read only after RaiseOnReceivedTSPublicKey has stored the handler's
    	' answer in it, and that answer decides whether the logon goes on.
    	return e.pfContinueLogon
    End Function
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
    	' disconnectReason and attemptCount go in first so handlers can base their choice on them,
    	' for example by stopping once attemptCount reaches a limit they keep. That choice is read
    	' back below.
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
    	parent.RaiseOnAutoReconnecting(parent, e)
    	' The continue state handed back to the client is whatever autoReconnectContinueState
    	' holds once the handlers return.
    	return e.autoReconnectContinueState
    End Function
    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnAuthenticationWarningDisplayed(parent, e)
    End Sub
    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnAuthenticationWarningDismissed(parent, e)
    End Sub
    ''' <summary>
    ''' The three values are packed in the order received. lError keeps its RemoteProgramResult
    ''' type, so handlers get the enum rather than a raw integer.
    ''' </summary>
    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
    	parent.RaiseOnRemoteProgramResult(parent, e)
    End Sub
    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
    	parent.RaiseOnRemoteProgramDisplayed(parent, e)
    End Sub
    ''' <summary>
    ''' hwnd is ByRef, so the handle the client passes in is both the input and the output of this
    ''' callback.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
    	parent.RaiseOnRemoteWindowDisplayed(parent, e)
    	' Copies the handle back from the event object after the handlers have run, so a handle a
    	' handler stored in e.hwnd replaces the caller's. If no handler touched e.hwnd, the caller
    	' receives whatever the event object's constructor stored there.
    	hwnd = e.hwnd
    End Sub
    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
    	' lError here is a plain Integer, unlike the RemoteProgramResult enum in
    	' OnRemoteProgramResult, and it is forwarded as is.
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError)
    	parent.RaiseOnLogonError(parent, e)
    End Sub
    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent = New AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
    	parent.RaiseOnFocusReleased(parent, e)
    End Sub
    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent = New AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
    	parent.RaiseOnUserNameAcquired(parent, e)
    End Sub
    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
    	parent.RaiseOnMouseInputModeChanged(parent, e)
    End Sub
    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent = New AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
    	parent.RaiseOnServiceMessageReceived(parent, e)
    End Sub
    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnConnectionBarPullDown(parent, e)
    End Sub
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
    	' qualityLevel is unsigned while bandwidth and rtt are signed Integers. All three pass
    	' through with no conversion or range check.
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
    	parent.RaiseOnNetworkStatusChanged(parent, e)
    End Sub
    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnDevicesButtonPressed(parent, e)
    End Sub
    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
    	Dim e As EventArgs = New EventArgs
    	parent.RaiseOnAutoReconnected(parent, e)
    End Sub
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
    	Dim e As AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
    	' Unlike OnAutoReconnecting, this is a Sub. The event object is dropped after the Raise
    	' call, so nothing a handler writes to it reaches the client.
    	parent.RaiseOnAutoReconnecting2(parent, e)
    End Sub
End Class
End Namespace
