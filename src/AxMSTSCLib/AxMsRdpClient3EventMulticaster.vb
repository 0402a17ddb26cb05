Option Strict Off
Option Explicit On

Imports MSTSCLib

Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None means no class interface is generated for COM, so the control reaches
''' this object only through IMsTscAxEvents.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient3EventMulticaster
	Implements IMsTscAxEvents

	''' <summary>
	''' Set once in the constructor and never reassigned here. If it is Nothing, every callback
	''' throws NullReferenceException.
	''' </summary>
	Private parent As AxMsRdpClient3

	''' <summary>
	''' Stores the control whose Raise methods every callback below calls. No callback keeps any
	''' other state, so this reference is the only link between the COM event source and the .NET
	''' handlers.
	''' </summary>
	Sub New(ByVal parent As AxMsRdpClient3)
		MyBase.New()
        ' The Me qualifier is required because the parameter shares the field's name. Without it,
        ' the parameter would be assigned to itself and the field would stay Nothing.
        Me.parent = parent
	End Sub

    ''' <summary>
    ''' Overridable, so a subclass can change how a single event is forwarded without touching the
    ''' others.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements IMsTscAxEvents.OnConnecting
        ' Callbacks without data build a new plain EventArgs on each call, so handlers never share
        ' one args object across events.
        Dim e As New System.EventArgs
        ' The parent is passed twice: once as the object whose Raise method runs, and once as
        ' sender. Handlers therefore see the parent control as the source, never this multicaster.
        Me.parent.RaiseOnConnecting(Me.parent, e)
    End Sub

    ''' <summary>
    ''' Same pattern as OnConnecting: an empty EventArgs is forwarded with the parent as sender.
    ''' </summary>
    Public Overridable Sub OnConnected() Implements IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs
        Me.parent.RaiseOnConnected(Me.parent, e)
    End Sub

    ''' <summary>
    ''' Raised through the parent's own raise method, separate from OnConnected, so handlers of one
    ''' never receive the other.
    ''' </summary>
    Public Overridable Sub OnLoginComplete() Implements IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs
        Me.parent.RaiseOnLoginComplete(Me.parent, e)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements IMsTscAxEvents.OnDisconnected
        ' The reason code is passed through unchanged. Its meaning is left to the handlers.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason)
        Me.parent.RaiseOnDisconnected(Me.parent, e)
    End Sub

    ''' <summary>
    ''' The enter and leave full-screen callbacks are separate methods with separate raise calls, so
    ''' a handler subscribes to each transition on its own.
    ''' </summary>
    Public Overridable Sub OnEnterFullScreenMode() Implements IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs
        Me.parent.RaiseOnEnterFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs
        Me.parent.RaiseOnLeaveFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements IMsTscAxEvents.OnChannelReceivedData
        ' The channel name and data strings are handed over exactly as received. They are not
        ' checked here, so an empty or Nothing value reaches the handlers unchanged.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        Me.parent.RaiseOnChannelReceivedData(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs
        Me.parent.RaiseOnRequestGoFullScreen(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs
        Me.parent.RaiseOnRequestLeaveFullScreen(Me.parent, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements IMsTscAxEvents.OnFatalError
        ' The error code is wrapped unchanged, like the reason code in OnDisconnected. No code is
        ' filtered or mapped here.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        Me.parent.RaiseOnFatalError(Me.parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements IMsTscAxEvents.OnWarning
        ' Warning codes take the same path as fatal error codes, but through their own args type
        ' and raise method.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode)
        Me.parent.RaiseOnWarning(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements IMsTscAxEvents.OnRemoteDesktopSizeChange
        ' Width and height go into the args object in that order without any range check. Zero or
        ' negative values reach handlers as given.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        Me.parent.RaiseOnRemoteDesktopSizeChange(Me.parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs
        Me.parent.RaiseOnIdleTimeoutNotification(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs
        Me.parent.RaiseOnRequestContainerMinimize(Me.parent, e)
    End Sub

    Public Overridable Function OnConfirmClose() As Boolean Implements IMsTscAxEvents.OnConfirmClose
        ' A fresh args object on each call means nothing a handler set during an earlier close
        ' request carries into this one.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent()
        ' The Boolean returned by the parent's raise call goes back to the control as this event's
        ' result, so the close decision lies with the handlers.
        OnConfirmClose = Me.parent.RaiseOnConfirmClose(Me.parent, e)
    End Function

    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements IMsTscAxEvents.OnReceivedTSPublicKey
        ' The key string is wrapped unchanged. Any check on it happens only in the handlers.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The Boolean returned by the parent's raise call is this callback's result, so the
        ' handlers' answer is what the control gets back for the key.
        OnReceivedTSPublicKey = Me.parent.RaiseOnReceivedTSPublicKey(Me.parent, e)
    End Function

    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        ' Both counts are passed through unchanged. The attempt count is not tracked or
        ' incremented here, so each call carries only the value the control supplies.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The AutoReconnectContinueState returned by the parent's raise call goes back to the
        ' control as this callback's result.
        OnAutoReconnecting = Me.parent.RaiseOnAutoReconnecting(Me.parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs
        ' The displayed and dismissed authentication-warning callbacks forward separately. Nothing
        ' here pairs them or tracks whether a warning is currently showing.
        Me.parent.RaiseOnAuthenticationWarningDisplayed(Me.parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs
        Me.parent.RaiseOnAuthenticationWarningDismissed(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        ' The program name, the RemoteProgramResult value and the executable flag are forwarded in
        ' the order received.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        Me.parent.RaiseOnRemoteProgramResult(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        ' The UInteger display information is passed as is. Values above Integer.MaxValue stay
        ' intact because the type stays unsigned.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        Me.parent.RaiseOnRemoteProgramDisplayed(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        ' The args object is built from the handle's current value. What a handler changes lives
        ' in e.hwnd, not in the caller's variable, until the copy-back below.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        ' The copy-back below runs only after this call returns, so it reads whatever value the
        ' handlers left in e.hwnd.
        Me.parent.RaiseOnRemoteWindowDisplayed(Me.parent, e)
        ' hwnd is ByRef, so copying e.hwnd back hands any handle a handler put into the event args
        ' back to the control; without this line such a change is lost.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        ' The logon error code is forwarded unchanged and is separate from the fatal error and
        ' warning paths.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError)
        Me.parent.RaiseOnLogonError(Me.parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        ' The direction value is passed through unchanged. Any meaning given to it comes from the
        ' handlers.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        Me.parent.RaiseOnFocusReleased(Me.parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        ' The user name string is forwarded as received. Empty or Nothing values are not filtered
        ' here.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        Me.parent.RaiseOnUserNameAcquired(Me.parent, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        ' A single Boolean says whether the mouse mode is relative. It is wrapped as is.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        Me.parent.RaiseOnMouseInputModeChanged(Me.parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        ' The service message text is forwarded unchanged.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        Me.parent.RaiseOnServiceMessageReceived(Me.parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs
        Me.parent.RaiseOnConnectionBarPullDown(Me.parent, e)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        ' The quality level stays UInteger while bandwidth and round-trip time stay Integer. All
        ' three go into the args object in the order the control supplied them.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        Me.parent.RaiseOnNetworkStatusChanged(Me.parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        ' The devices-button and connection-bar callbacks carry no data, so each sends an empty
        ' EventArgs.
        Dim e As New System.EventArgs
        Me.parent.RaiseOnDevicesButtonPressed(Me.parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        ' OnAutoReconnected reaches handlers separately from OnAutoReconnecting and
        ' OnAutoReconnecting2, so a handler must subscribe to each one it needs.
        Dim e As New System.EventArgs
        Me.parent.RaiseOnAutoReconnected(Me.parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        ' All four values are wrapped unchanged in order: reason, network availability, attempt
        ' count and maximum attempts. No check relates the attempt count to the maximum.
        Dim e As New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        ' Unlike OnAutoReconnecting, this callback returns nothing, so handlers cannot send a
        ' value back through it.
        Me.parent.RaiseOnAutoReconnecting2(Me.parent, e)
    End Sub

End Class
End Namespace
