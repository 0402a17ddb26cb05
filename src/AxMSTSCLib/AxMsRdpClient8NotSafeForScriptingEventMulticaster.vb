' Receives the remote desktop control's COM event callbacks and turns each one into a .NET event
' raised on the owning wrapper control. Every callback does the same two steps: it packs its
' arguments into an event-args object, or a plain EventArgs when there are none, then calls the
' matching RaiseOnOn method on the stored parent. The parent is passed as sender, so handlers see
' the control rather than this sink. The three callbacks that return a value hand back whatever
' the parent's raise method returns. The one callback with a ByRef argument copies the handle back
' out after the raise, and the only shared state is the parent reference set in the constructor.
Option Strict Off
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

Namespace AxMSTSCLib

''' <summary>
''' ClassInterfaceType.None stops COM interop from generating a class interface, so COM clients
''' reach this object only through the IMsTscAxEvents interface it implements.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
Public Class AxMsRdpClient8NotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' The owning control that every callback forwards to and passes as sender; it is set once in
    ''' the constructor and never checked for Nothing, so a sink built with Nothing throws
    ''' NullReferenceException on its first callback.
    ''' </summary>
    Private parent As AxMsRdpClient8NotSafeForScripting

    ''' <summary>
    ''' Binds the sink to its control, which must already exist, because no callback here can do
    ''' anything without it.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient8NotSafeForScripting)
        MyBase.New
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Callbacks without arguments, like this one, create a fresh EventArgs on each call; being
    ''' Overridable, a subclass can intercept a callback before or instead of the raise.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnConnecting(parent, e)
    End Sub
    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnConnected(parent, e)
    End Sub
    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnLoginComplete(parent, e)
    End Sub
    ''' <summary>
    ''' The disconnect reason code is passed through unchanged inside the event-args object; this
    ''' sink does not interpret the number.
    ''' </summary>
    Public Overridable Overloads Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.RaiseOnOnDisconnected(parent, e)
    End Sub
    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnEnterFullScreenMode(parent, e)
    End Sub
    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnLeaveFullScreenMode(parent, e)
    End Sub
    ''' <summary>
    ''' The channel name and the payload strings are handed on exactly as received, without checks,
    ''' so handlers must cope with whatever the channel delivers.
    ''' </summary>
    Public Overridable Overloads Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.RaiseOnOnChannelReceivedData(parent, e)
    End Sub
    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnRequestGoFullScreen(parent, e)
    End Sub
    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnRequestLeaveFullScreen(parent, e)
    End Sub
    Public Overridable Overloads Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.RaiseOnOnFatalError(parent, e)
    End Sub
    Public Overridable Overloads Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.RaiseOnOnWarning(parent, e)
    End Sub
    ''' <summary>
    ''' Width and height travel together in one event-args object, so handlers see both dimensions
    ''' of the same change.
    ''' </summary>
    Public Overridable Overloads Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.RaiseOnOnRemoteDesktopSizeChange(parent, e)
    End Sub
    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnIdleTimeoutNotification(parent, e)
    End Sub
    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnRequestContainerMinimize(parent, e)
    End Sub
    ''' <summary>
    ''' Unlike the Subs, this returns the Boolean produced by the parent's raise method straight to
    ''' the COM caller, so that value becomes the reply to the control.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent
        Return parent.RaiseOnOnConfirmClose(parent, e)
    End Function
    ''' <summary>
    ''' The key string is forwarded unchanged, and the Boolean the parent returns goes back to the
    ''' control as the answer to the callback.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        Return parent.RaiseOnOnReceivedTSPublicKey(parent, e)
    End Function
    ''' <summary>
    ''' Returns the parent's AutoReconnectContinueState to the caller; both counters are forwarded
    ''' as received, so attempt 3 arrives in the event args as attemptCount 3 with no adjustment.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        Return parent.RaiseOnOnAutoReconnecting(parent, e)
    End Function
    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnAuthenticationWarningDisplayed(parent, e)
    End Sub
    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnAuthenticationWarningDismissed(parent, e)
    End Sub
    ''' <summary>
    ''' Three arguments of mixed types go into one event-args object, and the RemoteProgramResult
    ''' enum value is passed on without conversion.
    ''' </summary>
    Public Overridable Overloads Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.RaiseOnOnRemoteProgramResult(parent, e)
    End Sub
    Public Overridable Overloads Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.RaiseOnOnRemoteProgramDisplayed(parent, e)
    End Sub
    ''' <summary>
    ''' hwnd is ByRef, so it is an input copied into the event-args object and also an output
    ''' written back after the raise.
    ''' </summary>
    Public Overridable Overloads Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.RaiseOnOnRemoteWindowDisplayed(parent, e)
        ' Copies the handle back from the event-args object after the raise, so a replacement a
        ' handler stored in e.hwnd reaches the COM caller; placing this before the raise would
        ' return only the original value.
        hwnd = e.hwnd
    End Sub
    Public Overridable Overloads Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.RaiseOnOnLogonError(parent, e)
    End Sub
    Public Overridable Overloads Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.RaiseOnOnFocusReleased(parent, e)
    End Sub
    Public Overridable Overloads Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.RaiseOnOnUserNameAcquired(parent, e)
    End Sub
    Public Overridable Overloads Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.RaiseOnOnMouseInputModeChanged(parent, e)
    End Sub
    Public Overridable Overloads Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.RaiseOnOnServiceMessageReceived(parent, e)
    End Sub
    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnConnectionBarPullDown(parent, e)
    End Sub
    ''' <summary>
    ''' qualityLevel is unsigned while bandwidth and rtt are signed Integers, and all three are
    ''' forwarded without range checks or conversion.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.RaiseOnOnNetworkStatusChanged(parent, e)
    End Sub
    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnDevicesButtonPressed(parent, e)
    End Sub
    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As System.EventArgs = New System.EventArgs
        parent.RaiseOnOnAutoReconnected(parent, e)
    End Sub
    ''' <summary>
    ''' Although it carries four values, this callback is a Sub, unlike OnAutoReconnecting, so no
    ''' result flows back to the control through it.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.RaiseOnOnAutoReconnecting2(parent, e)
    End Sub
End Class
End Namespace
