' Receives each callback of the remote desktop control's IMsTscAxEvents COM event interface and
' forwards it to the AxMsRdpClientNotSafeForScripting wrapper given at construction. Every handler
' follows the same path: it packs the callback's arguments into an event-args object, or a plain
' EventArgs when there are none, and calls the parent's matching Raise method with the parent
' itself as sender. Three callbacks are functions and hand the Raise result straight back to the
' control as their answer. OnRemoteWindowDisplayed also copies a ByRef handle back out of the args
' object after raising. The only shared state is the parent reference.
Option Strict Off
Option Explicit On


Namespace AxMSTSCLib
''' <summary>
''' With ClassInterfaceType.None, COM callers reach this object only through the interfaces it
''' implements, here IMsTscAxEvents, and no class interface is generated for it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClientNotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' The wrapper that receives every forwarded event. It is set once in the constructor and never
    ''' reassigned, so every handler works against the same target.
    ''' </summary>
    Private parent As AxMsRdpClientNotSafeForScripting

    ''' <summary>
    ''' If the parent passed here is Nothing, each later callback fails with a
    ''' NullReferenceException when it calls a Raise method.
    ''' </summary>
    Sub New(ByVal parent As AxMsRdpClientNotSafeForScripting)
        MyBase.New()
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' A new EventArgs is built on each call rather than shared, so handlers of one event never see
    ''' an instance used by another. The handlers are Overridable, so a subclass can change how a
    ''' single callback is forwarded.
    ''' </summary>
    Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As New System.EventArgs
        parent.RaiseOnConnecting(parent, e)
    End Sub


    Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As New System.EventArgs
        parent.RaiseOnConnected(parent, e)
    End Sub

    Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As New System.EventArgs
        parent.RaiseOnLoginComplete(parent, e)
    End Sub

    ''' <summary>
    ''' The disconnect reason code is carried into the args object unchanged; it is not read or
    ''' mapped here.
    ''' </summary>
    Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.RaiseOnDisconnected(parent, e)
    End Sub

    Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As New System.EventArgs
        parent.RaiseOnEnterFullScreenMode(parent, e)
    End Sub

    Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As New System.EventArgs
        parent.RaiseOnLeaveFullScreenMode(parent, e)
    End Sub

    ''' <summary>
    ''' The channel name and its data arrive as two strings and are forwarded together in one args
    ''' object.
    ''' </summary>
    Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
        parent.RaiseOnChannelReceivedData(parent, e)
    End Sub

    Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As New System.EventArgs
        parent.RaiseOnRequestGoFullScreen(parent, e)
    End Sub

    Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As New System.EventArgs
        parent.RaiseOnRequestLeaveFullScreen(parent, e)
    End Sub

    ''' <summary>
    ''' The error code is forwarded as is; reacting to a fatal error is left to the parent's
    ''' handlers.
    ''' </summary>
    Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.RaiseOnFatalError(parent, e)
    End Sub

    Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.RaiseOnWarning(parent, e)
    End Sub

    ''' <summary>
    ''' Width and height are packed into one args object in that order, matching the parameter order
    ''' of the callback.
    ''' </summary>
    Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
        parent.RaiseOnRemoteDesktopSizeChange(parent, e)
    End Sub

    Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As New System.EventArgs
        parent.RaiseOnIdleTimeoutNotification(parent, e)
    End Sub

    Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As New System.EventArgs
        parent.RaiseOnRequestContainerMinimize(parent, e)
    End Sub

    ''' <summary>
    ''' The args object carries no values in. The Boolean returned by the parent's Raise method is
    ''' passed back to the control as the result of this callback.
    ''' </summary>
    Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent()
        Return parent.RaiseOnConfirmClose(parent, e)
    End Function

    ''' <summary>
    ''' The key string from the control is wrapped unchanged before raising.
    ''' </summary>
    Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The raise result is returned to the control as its answer for the received public key.
        Return parent.RaiseOnReceivedTSPublicKey(parent, e)
    End Function

    ''' <summary>
    ''' Both the disconnect reason and the current attempt count go into the args object, so
    ''' handlers can base their answer on them.
    ''' </summary>
    Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        ' The handler's answer is handed back to the control, which uses it as the decision on
        ' whether reconnecting goes on.
        Return parent.RaiseOnAutoReconnecting(parent, e)
    End Function

    Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As New System.EventArgs
        parent.RaiseOnAuthenticationWarningDisplayed(parent, e)
    End Sub

    Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As New System.EventArgs
        parent.RaiseOnAuthenticationWarningDismissed(parent, e)
    End Sub

    ''' <summary>
    ''' The program name, its result code and the executable flag are forwarded together in one args
    ''' object.
    ''' </summary>
    Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.RaiseOnRemoteProgramResult(parent, e)
    End Sub

    Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.RaiseOnRemoteProgramDisplayed(parent, e)
    End Sub

    ''' <summary>
    ''' Because hwnd is ByRef, the handle value is first copied into the args object, then the event
    ''' is raised, and only afterwards is e.hwnd written back to hwnd. Whatever e.hwnd holds after
    ''' the handlers run is what the control sees. Moving the write-back before the raise would hand
    ''' back the original value every time.
    ''' </summary>
    Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.RaiseOnRemoteWindowDisplayed(parent, e)
        hwnd = e.hwnd
    End Sub

    Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.RaiseOnLogonError(parent, e)
    End Sub

    ''' <summary>
    ''' The direction value is forwarded as is; it is not interpreted here.
    ''' </summary>
    Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.RaiseOnFocusReleased(parent, e)
    End Sub

    Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.RaiseOnUserNameAcquired(parent, e)
    End Sub

    ''' <summary>
    ''' The relative-mode flag is wrapped as received; nothing is stored on this class.
    ''' </summary>
    Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.RaiseOnMouseInputModeChanged(parent, e)
    End Sub

    Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.RaiseOnServiceMessageReceived(parent, e)
    End Sub

    Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As New System.EventArgs
        parent.RaiseOnConnectionBarPullDown(parent, e)
    End Sub

    ''' <summary>
    ''' The quality level arrives as UInteger while bandwidth and rtt are Integer, and all three are
    ''' passed on in one args object without conversion.
    ''' </summary>
    Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.RaiseOnNetworkStatusChanged(parent, e)
    End Sub

    Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As New System.EventArgs
        parent.RaiseOnDevicesButtonPressed(parent, e)
    End Sub

    Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        Dim e As New System.EventArgs
        parent.RaiseOnAutoReconnected(parent, e)
    End Sub

    ''' <summary>
    ''' Unlike OnAutoReconnecting, this is a Sub. Whatever handlers do with the args object, nothing
    ''' is returned to the control from here.
    ''' </summary>
    Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        Dim e as New AxMSTSCLib.IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.RaiseOnAutoReconnecting2(parent, e)
    End Sub

End Class
End Namespace
