' Relays every notification of the remote desktop control's COM event interface to a parent
' control. Each callback packs its arguments into a fresh event-args object and passes it, with
' the parent as sender, to the parent's matching Raise method. The only shared state is the parent
' reference, set in the constructor, so the object must be built with its parent before any
' callback arrives. Three callbacks return the parent's answer to the caller, and the
' remote-window callback copies a handle back out of its args object after raising.
Option Strict Off
Option Explicit On
Namespace AxMSTSCLib
''' <summary>
''' With ClassInterfaceType.None, COM gets no generated class interface for this type. COM clients
''' reach it only through the implemented IMsTscAxEvents interface, which is how the control
''' delivers its events here.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> Public Class AxMsRdpClient4aEventMulticaster
	Implements MSTSCLib.IMsTscAxEvents
  ''' <summary>
  ''' This is the target of every callback and the sender of every raised event. It is assigned only
  ''' in the constructor, and no callback checks it, so a Nothing parent makes each callback throw
  ''' NullReferenceException.
  ''' </summary>
  Private parentControl As AxMsRdpClient4a
	''' <summary>
	''' Keeps the parent that all later callbacks forward to. No other setup is done, so the object
	''' can receive events as soon as this returns.
	''' </summary>
	Public Sub New(ByVal parent As AxMsRdpClient4a)
		MyBase.New()
		parentControl = parent
	End Sub

	''' <summary>
	''' Events that carry no data each build a new System.EventArgs for every call. The method then
	''' hands it straight to the parent's Raise method without reading anything back.
	''' </summary>
	Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnConnecting(parentControl, e)
	End Sub

	Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnConnected(parentControl, e)
	End Sub

	Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnLoginComplete(parentControl, e)
	End Sub

	''' <summary>
	''' The disconnect reason integer is stored unchanged in the args object. It is not interpreted
	''' or validated before forwarding.
	''' </summary>
	Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
		Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
		parentControl.RaiseOnDisconnected(parentControl, e)
	End Sub

	Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnEnterFullScreenMode(parentControl, e)
	End Sub

	Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnLeaveFullScreenMode(parentControl, e)
	End Sub

	''' <summary>
	''' The channel name and data strings travel together in one args object, in that order. Nothing
	''' here checks them for Nothing or empty.
	''' </summary>
	Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
		Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
		parentControl.RaiseOnChannelReceivedData(parentControl, e)
	End Sub

	Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnRequestGoFullScreen(parentControl, e)
	End Sub

	Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnRequestLeaveFullScreen(parentControl, e)
	End Sub

	''' <summary>
	''' Fatal errors and warnings follow the same pattern: the raw integer code is wrapped in its
	''' own args type and forwarded unchanged.
	''' </summary>
	Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
		Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
		parentControl.RaiseOnFatalError(parentControl, e)
	End Sub

	Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
		Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
		parentControl.RaiseOnWarning(parentControl, e)
	End Sub

	''' <summary>
	''' Width and height are passed through in that order. The parent's handlers receive exactly the
	''' integers the control reported, with no range checks.
	''' </summary>
	Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
		Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
		parentControl.RaiseOnRemoteDesktopSizeChange(parentControl, e)
	End Sub

	Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnIdleTimeoutNotification(parentControl, e)
	End Sub

	Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnRequestContainerMinimize(parentControl, e)
	End Sub

	''' <summary>
	''' Unlike the Sub callbacks, this one returns the Boolean produced by the parent's Raise
	''' method. That answer goes back to the COM caller, so whatever the handlers decide reaches the
	''' control.
	''' </summary>
	Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
		Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
		Return parentControl.RaiseOnConfirmClose(parentControl, e)
	End Function

	''' <summary>
	''' The public key string is wrapped and the parent's Boolean result is returned to the caller.
	''' The handlers' decision therefore controls the value the control receives.
	''' </summary>
	Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
		Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
		Return parentControl.RaiseOnReceivedTSPublicKey(parentControl, e)
	End Function

	''' <summary>
	''' The parent's AutoReconnectContinueState is returned unchanged to the caller. For example,
	''' with disconnectReason 5 and attemptCount 2, both values reach the args object as given and
	''' the handlers' chosen state flows back out.
	''' </summary>
	Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
		Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
		Return parentControl.RaiseOnAutoReconnecting(parentControl, e)
	End Function

	Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnAuthenticationWarningDisplayed(parentControl, e)
	End Sub

	Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnAuthenticationWarningDismissed(parentControl, e)
	End Sub

	''' <summary>
	''' The program name, result value and executable flag are forwarded in the same order the
	''' interface delivers them.
	''' </summary>
	Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
		Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
		parentControl.RaiseOnRemoteProgramResult(parentControl, e)
	End Sub

	''' <summary>
	''' The display-information value keeps its UInteger type through the args object, so values
	''' above Integer.MaxValue reach handlers without overflow.
	''' </summary>
	Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
		Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
		parentControl.RaiseOnRemoteProgramDisplayed(parentControl, e)
	End Sub

	''' <summary>
	''' hwnd is passed ByRef. The args object is built from its incoming value so handlers can read
	''' it.
	''' </summary>
	Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
		Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
		parentControl.RaiseOnRemoteWindowDisplayed(parentControl, e)
		' After the handlers run, the value held in the args object is written back through the
		' ByRef parameter. A change a handler makes to e.hwnd is visible to the caller only
		' because of this line; without it, such changes would be lost.
		hwnd = e.hwnd
	End Sub

	Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
		Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
		parentControl.RaiseOnLogonError(parentControl, e)
	End Sub

	Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
		Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
		parentControl.RaiseOnFocusReleased(parentControl, e)
	End Sub

	Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
		Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
		parentControl.RaiseOnUserNameAcquired(parentControl, e)
	End Sub

	''' <summary>
	''' The mouse-mode flag is wrapped as given. No state about the current mode is kept in this
	''' class.
	''' </summary>
	Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
		Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
		parentControl.RaiseOnMouseInputModeChanged(parentControl, e)
	End Sub

	Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
		Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
		parentControl.RaiseOnServiceMessageReceived(parentControl, e)
	End Sub

	Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnConnectionBarPullDown(parentControl, e)
	End Sub

	''' <summary>
	''' Quality level, bandwidth and round-trip time are packed in that order. The quality level
	''' stays unsigned.
	''' </summary>
	Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
		Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
		parentControl.RaiseOnNetworkStatusChanged(parentControl, e)
	End Sub

	Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnDevicesButtonPressed(parentControl, e)
	End Sub

	Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
		Dim e As System.EventArgs = New System.EventArgs()
		parentControl.RaiseOnAutoReconnected(parentControl, e)
	End Sub

	''' <summary>
	''' This newer reconnect callback is a Sub, so unlike OnAutoReconnecting it returns nothing from
	''' the handlers to the caller. It only reports the reason, network availability, attempt count
	''' and maximum attempt count.
	''' </summary>
	Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
		Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
		parentControl.RaiseOnAutoReconnecting2(parentControl, e)
	End Sub
End Class
End Namespace
