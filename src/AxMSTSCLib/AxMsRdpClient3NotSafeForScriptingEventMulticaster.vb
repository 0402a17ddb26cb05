' Receives the remote desktop control's COM event callbacks and turns each one into a .NET event
' on the wrapping AxMsRdpClient3NotSafeForScripting control. Every callback builds an argument
' object and passes it to the matching Raise method on the parent, with the parent itself as
' sender. The argument object is a plain EventArgs when the callback has no parameters, and
' otherwise a typed event object built from the callback's values. The parent reference is the
' only state; the constructor sets it once and all callbacks share it. Callbacks with a return
' value hand back whatever the parent's Raise method returns, and the one ByRef parameter is
' copied back from its event object after raising, so results travel from .NET handlers back to
' the COM caller.
Namespace AxMSTSCLib
''' <summary>
''' ClassInterfaceType.None stops .NET from generating a class interface for COM, so COM callers
''' reach this object only through the IMsTscAxEvents interface it implements.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient3NotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' Control whose events are raised. Every callback dereferences it without a check, so it must
    ''' not be Nothing when any callback arrives.
    ''' </summary>
    Private parent As AxMsRdpClient3NotSafeForScripting

    ''' <summary>
    ''' Only stores the control passed in, so the instance can take callbacks as soon as it is
    ''' constructed.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient3NotSafeForScripting)
    MyBase.New()
    Me.parent = parent
    End Sub

    ''' <summary>
    ''' Parameterless callbacks like this one create a new EventArgs on each call and pass the
    ''' parent as sender, so handlers see the control rather than this multicaster as the event
    ''' source. Each method is Overridable, so a subclass can intercept a callback before raising it
    ''' or instead of raising it.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As New EventArgs()
        Me.parent.RaiseOnConnecting(Me.parent, e)
    End Sub

    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As New EventArgs()
        Me.parent.RaiseOnConnected(Me.parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As New EventArgs()
        Me.parent.RaiseOnLoginComplete(Me.parent, e)
    End Sub

    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        ' Callbacks with arguments wrap them unchanged in a typed event object. discReason goes
        ' through as the raw integer the control reported, with no translation.
        Dim e As New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        Me.parent.RaiseOnDisconnected(Me.parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New EventArgs()
        Me.parent.RaiseOnEnterFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New EventArgs()
        Me.parent.RaiseOnLeaveFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        Me.parent.RaiseOnChannelReceivedData(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New EventArgs()
        Me.parent.RaiseOnRequestGoFullScreen(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New EventArgs()
        Me.parent.RaiseOnRequestLeaveFullScreen(Me.parent, e)
    End Sub

    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        Me.parent.RaiseOnFatalError(Me.parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As New IMsTscAxEvents_OnWarningEvent(warningCode)
        Me.parent.RaiseOnWarning(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        ' Both dimensions travel in one event object. A resize to 1024 by 768 reaches handlers as
        ' a single event carrying width 1024 and height 768, not as two notifications.
        Dim e As New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        Me.parent.RaiseOnRemoteDesktopSizeChange(Me.parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New EventArgs()
        Me.parent.RaiseOnIdleTimeoutNotification(Me.parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New EventArgs()
        Me.parent.RaiseOnRequestContainerMinimize(Me.parent, e)
    End Sub

    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        ' The result of the Raise method goes straight back to the COM caller, so the close
        ' decision comes from the parent's handling of this event object. This method adds no
        ' default of its own.
        Dim e As New IMsTscAxEvents_OnConfirmCloseEvent()
        Return Me.parent.RaiseOnConfirmClose(Me.parent, e)
    End Function

    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' As with OnConfirmClose, the Boolean the parent returns is passed straight back, so the
        ' handlers' decision on the received public key reaches the control.
        Return Me.parent.RaiseOnReceivedTSPublicKey(Me.parent, e)
    End Function

    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The reconnect decision is an AutoReconnectContinueState value taken from the parent and
        ' returned unchanged. disconnectReason and attemptCount are only carried in the event
        ' object.
        Return Me.parent.RaiseOnAutoReconnecting(Me.parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New EventArgs()
        Me.parent.RaiseOnAuthenticationWarningDisplayed(Me.parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New EventArgs()
        Me.parent.RaiseOnAuthenticationWarningDismissed(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e As New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        Me.parent.RaiseOnRemoteProgramResult(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        Me.parent.RaiseOnRemoteProgramDisplayed(Me.parent, e)
    End Sub

    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        Me.parent.RaiseOnRemoteWindowDisplayed(Me.parent, e)
        ' hwnd is ByRef, so after handlers run, the value in the event object is copied back,
        ' including any change a handler made. Without this line, a handler's change to e.hwnd
        ' would never reach the caller.
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As New IMsTscAxEvents_OnLogonErrorEvent(lError)
        Me.parent.RaiseOnLogonError(Me.parent, e)
    End Sub

    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        Me.parent.RaiseOnFocusReleased(Me.parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        Me.parent.RaiseOnUserNameAcquired(Me.parent, e)
    End Sub

    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        Me.parent.RaiseOnMouseInputModeChanged(Me.parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        Me.parent.RaiseOnServiceMessageReceived(Me.parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New EventArgs()
        Me.parent.RaiseOnConnectionBarPullDown(Me.parent, e)
    End Sub

    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        ' qualityLevel is unsigned while bandwidth and rtt are signed. All three are forwarded as
        ' received in one event object.
        Dim e As New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        Me.parent.RaiseOnNetworkStatusChanged(Me.parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New EventArgs()
        Me.parent.RaiseOnDevicesButtonPressed(Me.parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As New EventArgs()
        Me.parent.RaiseOnAutoReconnected(Me.parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        ' Unlike OnAutoReconnecting, this variant returns nothing, so handlers cannot steer
        ' reconnection through it. It only reports the reason, whether the network is available,
        ' and the current and maximum attempt counts.
        Dim e As New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        Me.parent.RaiseOnAutoReconnecting2(Me.parent, e)
    End Sub
End Class
End Namespace
