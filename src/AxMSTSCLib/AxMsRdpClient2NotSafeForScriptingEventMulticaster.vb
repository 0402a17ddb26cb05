' Receives the remote desktop client's COM event callbacks through IMsTscAxEvents and forwards
' each one to the matching Raise method on the parent control, with the parent passed as sender.
' Each callback builds a new event-args object for that call. Callbacks with no parameters use a
' plain System.EventArgs, and the others use a typed args class built from the callback's
' parameters in their declared order. Three callbacks are functions that hand the parent's return
' value back to the client, and one copies a ByRef handle back from its args. The only state is
' the parent reference set in the constructor, which every callback dereferences.
Option Strict Off
Option Explicit On 
Namespace AxMSTSCLib
''' <summary>
''' With ClassInterfaceType.None no class interface is generated for COM, so COM callers reach this
''' object only through the interfaces it implements, here IMsTscAxEvents.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)>  _
Public Class AxMsRdpClient2NotSafeForScriptingEventMulticaster
	Implements MSTSCLib.IMsTscAxEvents
	''' <summary>
	''' Every callback calls a method on this reference without a check. If it is Nothing, each
	''' callback throws a NullReferenceException instead of raising an event.
	''' </summary>
	Private parent As AxMsRdpClient2NotSafeForScripting = Nothing
	''' <summary>
	''' Stores the given control without checking it, so a Nothing argument only fails later, when
	''' the first callback arrives.
	''' </summary>
	Public Sub New(ByVal parent As AxMsRdpClient2NotSafeForScripting)
		MyBase.New()
		Me.parent = parent
	End Sub
	''' <summary>
	''' Each parameterless callback follows this pattern. It makes a new EventArgs for every call
	''' and passes parent, not the multicaster, as sender, so handlers see the control itself. Every
	''' method is Overridable, so a subclass can intercept any callback before it is forwarded.
	''' </summary>
	Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnConnecting(parent, e)
	End Sub
	Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnConnected(parent, e)
	End Sub
	Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnLoginComplete(parent, e)
	End Sub
	''' <summary>
	''' discReason is passed into the args unchanged and is not interpreted here.
	''' </summary>
	Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
		Dim e As IMsTscAxEvents_OnDisconnectedEvent = New AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason)
		Call parent.RaiseOnDisconnected(parent, e)
	End Sub
	Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnEnterFullScreenMode(parent, e)
	End Sub
	Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnLeaveFullScreenMode(parent, e)
	End Sub
	''' <summary>
	''' Both strings go into the args exactly as the client supplied them, with no check for Nothing
	''' or empty values.
	''' </summary>
	Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
		Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
		Call parent.RaiseOnChannelReceivedData(parent, e)
	End Sub
	Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnRequestGoFullScreen(parent, e)
	End Sub
	Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnRequestLeaveFullScreen(parent, e)
	End Sub
	''' <summary>
	''' errorCode is forwarded unchanged. Unlike OnConfirmClose this is a Sub, so a handler cannot
	''' send a decision back to the client through this callback.
	''' </summary>
	Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
		Dim e As IMsTscAxEvents_OnFatalErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode)
		Call parent.RaiseOnFatalError(parent, e)
	End Sub
	Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
		Dim e As IMsTscAxEvents_OnWarningEvent = New AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode)
		Call parent.RaiseOnWarning(parent, e)
	End Sub
	''' <summary>
	''' The two sizes keep their order. For example, a callback with (1280, 720) reaches the args
	''' constructor as width 1280, then height 720.
	''' </summary>
	Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
		Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
		Call parent.RaiseOnRemoteDesktopSizeChange(parent, e)
	End Sub
	Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnIdleTimeoutNotification(parent, e)
	End Sub
	Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnRequestContainerMinimize(parent, e)
	End Sub
	''' <summary>
	''' The client waits for this result. Whatever parent.RaiseOnConfirmClose returns is handed back
	''' unchanged as the close decision, so the parent method must return a value even when no form
	''' handles the event.
	''' </summary>
	Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
		' The args are built with no arguments, so handlers get no data from the client here. Only
		' the value the parent's Raise method returns counts.
		Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent
		OnConfirmClose = parent.RaiseOnConfirmClose(parent, e)
	End Function
	''' <summary>
	''' The Boolean that parent.RaiseOnReceivedTSPublicKey returns goes straight back to the client as
	''' its answer about the server public key. It is not changed or checked here.
	''' </summary>
	Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
		' publicKey reaches the args as the same string the client passed in.
		Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
		OnReceivedTSPublicKey = parent.RaiseOnReceivedTSPublicKey(parent, e)
	End Function
	''' <summary>
	''' The AutoReconnectContinueState returned by the parent becomes the client's decision on
	''' whether this reconnect attempt goes on. The reason code and attempt count reach handlers
	''' only through e.
	''' </summary>
	Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
		' The constructor takes disconnectReason first and attemptCount second, the same order as
		' the callback's parameters.
		Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
		OnAutoReconnecting = parent.RaiseOnAutoReconnecting(parent, e)
	End Function
	''' <summary>
	''' There is no Try block here or in any other callback, so an exception thrown by the parent's
	''' Raise method or a handler leaves this method unhandled.
	''' </summary>
	Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnAuthenticationWarningDisplayed(parent, e)
	End Sub
	Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnAuthenticationWarningDismissed(parent, e)
	End Sub
	''' <summary>
	''' The RemoteProgramResult value is stored as the enum the client passed, next to the program
	''' name and the executable flag, with no mapping.
	''' </summary>
	Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
		Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
		Call parent.RaiseOnRemoteProgramResult(parent, e)
	End Sub
	''' <summary>
	''' uDisplayInformation stays a UInteger all the way into the args.
	''' </summary>
	Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
		Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
		Call parent.RaiseOnRemoteProgramDisplayed(parent, e)
	End Sub
	Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
		' The handle the client passed is stored in e before the raise. The copy-back below must
		' come after the Raise call returns, or handler changes would not yet be in e.hwnd.
		Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
		Call parent.RaiseOnRemoteWindowDisplayed(parent, e)
		' hwnd is passed ByRef, so the value in e.hwnd is copied back after the handlers run.
		' Any change a handler makes to the handle in the event args then reaches the client.
		' Without this line such changes would be lost.
		hwnd = e.hwnd
	End Sub
	''' <summary>
	''' lError is forwarded as a plain Integer.
	''' </summary>
	Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
		Dim e As IMsTscAxEvents_OnLogonErrorEvent = New AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError)
		Call parent.RaiseOnLogonError(parent, e)
	End Sub
	''' <summary>
	''' iDirection passes through unchanged and is not checked against any range here.
	''' </summary>
	Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
		Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
		Call parent.RaiseOnFocusReleased(parent, e)
	End Sub
	''' <summary>
	''' The user name string is passed on as received and may be Nothing if the client supplies
	''' none.
	''' </summary>
	Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
		Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
		Call parent.RaiseOnUserNameAcquired(parent, e)
	End Sub
	''' <summary>
	''' The Boolean is forwarded as is, and no mouse mode is changed here.
	''' </summary>
	Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
		Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
		Call parent.RaiseOnMouseInputModeChanged(parent, e)
	End Sub
	''' <summary>
	''' serviceMessage reaches the args unchanged.
	''' </summary>
	Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
		Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
		Call parent.RaiseOnServiceMessageReceived(parent, e)
	End Sub
	Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnConnectionBarPullDown(parent, e)
	End Sub
	''' <summary>
	''' qualityLevel is a UInteger while bandwidth and rtt are Integers. All three reach the args
	''' constructor in this order.
	''' </summary>
	Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
		Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
		Call parent.RaiseOnNetworkStatusChanged(parent, e)
	End Sub
	Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnDevicesButtonPressed(parent, e)
	End Sub
	''' <summary>
	''' Like every parameterless callback, the args carry no data, so handlers can only tell which
	''' event fired.
	''' </summary>
	Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
		Dim e As System.EventArgs = New System.EventArgs
		Call parent.RaiseOnAutoReconnected(parent, e)
	End Sub
	''' <summary>
	''' All four values are forwarded in parameter order. Unlike OnAutoReconnecting, this is a Sub,
	''' so nothing a handler does can return a continue decision to the client through this path.
	''' </summary>
	Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
		Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
		Call parent.RaiseOnAutoReconnecting2(parent, e)
	End Sub
End Class
End Namespace
