' Receives the remote desktop control's COM event callbacks and hands each one to the owning
' AxMsRdpClient4. Every callback wraps its arguments in an event-args object, or in an empty
' EventArgs when it has none. It then calls the owner's matching Raise method with the owner as
' sender. Where a callback returns a value or takes a ByRef argument, it reads the handlers'
' result back from the args object after the Raise call returns, so handlers must set those fields
' before they return. The only state is the owner reference fixed at construction.
Option Strict Off
Option Explicit On

#If _MyType <> "Empty" Then

Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None stops .NET from generating a class interface, so COM sees this object
''' only through the IMsTscAxEvents interface it implements.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient4EventMulticaster
	Implements MSTSCLib.IMsTscAxEvents
	
	''' <summary>
	''' Every callback dereferences this reference with no check. It must be non-Nothing before the
	''' control fires any event, or each callback throws NullReferenceException back into the COM
	''' caller.
	''' </summary>
	Private parent As AxMsRdpClient4
	
	''' <summary>
	''' The owner passed here becomes both the target of every Raise call and the sender that
	''' handlers receive.
	''' </summary>
	Public Sub New(ByVal parent As AxMsRdpClient4)
		MyBase.New()
		Me.parent = parent
	End Sub
	
	''' <summary>
	''' Callbacks are Overridable, so a subclass can intercept any single event. An override that
	''' does not call MyBase skips the owner's Raise, and no handler sees that event.
	''' </summary>
	Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
		' A fresh EventArgs is built per call even though it carries no data, which keeps the
		' sender-plus-args pattern uniform across events.
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnConnecting(parent, e)
	End Sub
	
	
	Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnConnected(parent, e)
	End Sub
	
	
	Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnLoginComplete(parent, e)
	End Sub
	
	
	Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
		' The disconnect reason is forwarded as an untouched integer; turning it into a message is
		' left to handlers.
		Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
		parent.RaiseOnDisconnected(parent, e)
	End Sub
	
	
	Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnEnterFullScreenMode(parent, e)
	End Sub
	
	
	Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnLeaveFullScreenMode(parent, e)
	End Sub
	
	
	Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
		' Channel name and payload are passed through as the strings COM supplied, with no
		' decoding or validation here.
		Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
		parent.RaiseOnChannelReceivedData(parent, e)
	End Sub
	
	
	Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnRequestGoFullScreen(parent, e)
	End Sub
	
	
	Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnRequestLeaveFullScreen(parent, e)
	End Sub
	
	
	Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
		Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
		parent.RaiseOnFatalError(parent, e)
	End Sub
	
	
	Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
		Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
		parent.RaiseOnWarning(parent, e)
	End Sub
	
	
	''' <summary>
	''' Width and height go to handlers unchanged, so a handler that resizes the host gets the
	''' remote desktop's reported size.
	''' </summary>
	Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
		Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
		parent.RaiseOnRemoteDesktopSizeChange(parent, e)
	End Sub
	
	
	Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnIdleTimeoutNotification(parent, e)
	End Sub
	
	
	Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnRequestContainerMinimize(parent, e)
	End Sub
	
	
	Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
		' The answer comes from the args object after the Raise call returns. If no handler
		' assigns pfAllowClose, the result is whatever the args constructor left there. With
		' several handlers, the last write wins.
		Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
		parent.RaiseOnConfirmClose(parent, e)
		' This Boolean goes straight back to the control as its reply to the close request.
		Return e.pfAllowClose
	End Function
	
	
	Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
		' The key string is handed to handlers as received. Logon proceeds or stops according to
		' the pfContinueLogon value they leave on the args object.
		Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
		parent.RaiseOnReceivedTSPublicKey(parent, e)
		Return e.pfContinueLogon
	End Function
	
	
	Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
		' Both the reason and the attempt count reach handlers unchanged. For example, a third
		' retry arrives with attemptCount 3, and a handler can choose the continue state based on
		' that.
		Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
		parent.RaiseOnAutoReconnecting(parent, e)
		' The continue state a handler sets is returned to the control. This return is the only
		' way handler code steers the reconnect loop from this event.
		Return e.autoReconnectContinueState
	End Function
	
	
	Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnAuthenticationWarningDisplayed(parent, e)
	End Sub
	
	
	Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnAuthenticationWarningDismissed(parent, e)
	End Sub
	
	
	Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
		' The program name, result code and executable flag are forwarded together, so a handler
		' can tell which launch the result belongs to.
		Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
		parent.RaiseOnRemoteProgramResult(parent, e)
	End Sub
	
	
	Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
		Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
		parent.RaiseOnRemoteProgramDisplayed(parent, e)
	End Sub
	
	
	''' <summary>
	''' hwnd is ByRef, so this callback can pass a changed handle back to the control, unlike the
	''' ByVal events around it.
	''' </summary>
	Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
		Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
		parent.RaiseOnRemoteWindowDisplayed(parent, e)
		' Copying e.hwnd back is what makes a handler's replacement handle reach the COM caller.
		' Without this line, any change made on the args object would be lost when the method
		' returns.
		hwnd = e.hwnd
	End Sub
	
	
	Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
		Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
		parent.RaiseOnLogonError(parent, e)
	End Sub
	
	
	''' <summary>
	''' The direction integer is forwarded as received; its meaning is left to handlers.
	''' </summary>
	Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
		Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
		parent.RaiseOnFocusReleased(parent, e)
	End Sub
	
	
	Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
		Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
		parent.RaiseOnUserNameAcquired(parent, e)
	End Sub
	
	
	''' <summary>
	''' The flag reports the new mouse input mode, and handlers receive it unchanged.
	''' </summary>
	Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
		Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
		parent.RaiseOnMouseInputModeChanged(parent, e)
	End Sub
	
	
	Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
		Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
		parent.RaiseOnServiceMessageReceived(parent, e)
	End Sub
	
	
	Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnConnectionBarPullDown(parent, e)
	End Sub
	
	
	Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
		' Quality level, bandwidth and round-trip time arrive together in one args object, so a
		' handler sees one consistent sample per call.
		Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
		parent.RaiseOnNetworkStatusChanged(parent, e)
	End Sub
	
	
	Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnDevicesButtonPressed(parent, e)
	End Sub
	
	
	Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
		Dim e As System.EventArgs = New System.EventArgs()
		parent.RaiseOnAutoReconnected(parent, e)
	End Sub
	
	
	''' <summary>
	''' Unlike OnAutoReconnecting, this is a Sub that reads nothing back from e. Any value a handler
	''' writes to the args object here never reaches the control.
	''' </summary>
	Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
		Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
		parent.RaiseOnAutoReconnecting2(parent, e)
	End Sub
End Class
End Namespace

#End If
