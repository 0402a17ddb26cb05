' Receives the remote desktop ActiveX control's COM event callbacks through IMsTscAxEvents and
' hands each one to the owning AxMsRdpClient5 wrapper. Every callback packs its COM arguments into
' an event-argument object, or a new System.EventArgs when there are none, then calls the matching
' Raise method on the stored parent, passing the parent as the sender. The only shared state is
' that parent reference, fixed in the constructor and read by every callback. The three callbacks
' declared as functions return whatever the parent's Raise method returns, and
' OnRemoteWindowDisplayed also copies a handle back into its ByRef argument. Because every
' callback is Overridable, a subclass can intercept any event before or instead of the forward.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace AxMSTSCLib
    
    ''' <summary>
    ''' ClassInterfaceType.None stops COM interop from generating a class interface, so COM clients
    ''' reach this object only through the IMsTscAxEvents interface it implements.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>  _
    Public Class AxMsRdpClient5EventMulticaster
        Implements MSTSCLib.IMsTscAxEvents
        
        ''' <summary>
        ''' The wrapper that actually exposes the events; every callback dereferences it, so it must
        ''' not be Nothing once the control starts firing.
        ''' </summary>
        Private parent As AxMsRdpClient5
        
        ''' <summary>
        ''' The constructor does not check its argument; passing Nothing succeeds here, and the
        ''' first callback then fails with a NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal parent As AxMsRdpClient5)
            MyBase.New
            Me.parent = parent
        End Sub
        
        ''' <summary>
        ''' Argument-free callbacks all follow this shape: they build a fresh EventArgs on each call
        ''' and forward it, so no handler shares an args instance with another firing.
        ''' </summary>
        Public Overridable Sub OnConnecting() Implements MSTSCLib.IMsTscAxEvents.OnConnecting
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnConnecting(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnConnected() Implements MSTSCLib.IMsTscAxEvents.OnConnected
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnConnected(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnLoginComplete() Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnLoginComplete(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' The integer reason code is passed through unchanged inside the event object; this class
        ''' neither checks its range nor maps it to any text.
        ''' </summary>
        Public Overridable Sub OnDisconnected(ByVal discReason As Integer) Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
            Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
            Me.parent.RaiseOnDisconnected(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnEnterFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnEnterFullScreenMode(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnLeaveFullScreenMode() Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnLeaveFullScreenMode(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' Both strings go into the event object as received, so an empty or Nothing channel name
        ''' or payload reaches handlers exactly as the control sent it.
        ''' </summary>
        Public Overridable Sub OnChannelReceivedData(ByVal chanName As String, ByVal data As String) Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
            Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data)
            Me.parent.RaiseOnChannelReceivedData(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnRequestGoFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnRequestGoFullScreen(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnRequestLeaveFullScreen() Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnRequestLeaveFullScreen(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' Like OnWarning below, this wraps the raw code in a typed args object, which gives
        ''' handlers a strongly typed signature instead of a bare integer.
        ''' </summary>
        Public Overridable Sub OnFatalError(ByVal errorCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFatalError
            Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
            Me.parent.RaiseOnFatalError(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnWarning(ByVal warningCode As Integer) Implements MSTSCLib.IMsTscAxEvents.OnWarning
            Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
            Me.parent.RaiseOnWarning(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' Width and height travel together in a single event object, so handlers see both new
        ''' dimensions at once rather than one change at a time.
        ''' </summary>
        Public Overridable Sub OnRemoteDesktopSizeChange(ByVal width As Integer, ByVal height As Integer) Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
            Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height)
            Me.parent.RaiseOnRemoteDesktopSizeChange(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnIdleTimeoutNotification() Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnIdleTimeoutNotification(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnRequestContainerMinimize() Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnRequestContainerMinimize(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' No data arrives from the control here; the Boolean sent back to the control is entirely
        ''' the value RaiseOnConfirmClose returns after the args object has been passed to handlers.
        ''' </summary>
        Public Overridable Function OnConfirmClose() As Boolean Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
            Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent
            Return Me.parent.RaiseOnConfirmClose(Me.parent, e)
        End Function
        
        ''' <summary>
        ''' The Boolean returned to the control comes straight from the parent's
        ''' RaiseOnReceivedTSPublicKey, so the decision made for the supplied key rests wholly with
        ''' the parent and its handlers.
        ''' </summary>
        Public Overridable Function OnReceivedTSPublicKey(ByVal publicKey As String) As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
            Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
            Return Me.parent.RaiseOnReceivedTSPublicKey(Me.parent, e)
        End Function
        
        ''' <summary>
        ''' The AutoReconnectContinueState returned to the control is whatever
        ''' RaiseOnAutoReconnecting produces from this args object; this method adds no default or
        ''' check of its own.
        ''' </summary>
        Public Overridable Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
            Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
            Return Me.parent.RaiseOnAutoReconnecting(Me.parent, e)
        End Function
        
        Public Overridable Sub OnAuthenticationWarningDisplayed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnAuthenticationWarningDisplayed(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnAuthenticationWarningDismissed() Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnAuthenticationWarningDismissed(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' The three values, including the RemoteProgramResult enum, are forwarded as they arrive;
        ''' this method sends nothing back to the control.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramResult(ByVal bstrRemoteProgram As String, ByVal lError As MSTSCLib.RemoteProgramResult, ByVal vbIsExecutable As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
            Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
            Me.parent.RaiseOnRemoteProgramResult(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' The UInteger display information is carried unchanged; no flags are tested here.
        ''' </summary>
        Public Overridable Sub OnRemoteProgramDisplayed(ByVal vbDisplayed As Boolean, ByVal uDisplayInformation As UInteger) Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
            Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
            Me.parent.RaiseOnRemoteProgramDisplayed(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' hwnd is ByRef, so this callback can return a handle to the control even though it is
        ''' declared as a Sub.
        ''' </summary>
        Public Overridable Sub OnRemoteWindowDisplayed(ByVal vbDisplayed As Boolean, ByRef hwnd As MSTSCLib._RemotableHandle, ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
            Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
            Me.parent.RaiseOnRemoteWindowDisplayed(Me.parent, e)
            ' After the handlers run, the handle stored in e.hwnd is written back through the
            ' ByRef parameter; without this line a handle supplied by a handler would never reach
            ' the control, which would keep the value it passed in.
            hwnd = e.hwnd
        End Sub
        
        ''' <summary>
        ''' Only the integer error value is wrapped and forwarded; nothing flows back to the
        ''' control.
        ''' </summary>
        Public Overridable Sub OnLogonError(ByVal lError As Integer) Implements MSTSCLib.IMsTscAxEvents.OnLogonError
            Dim e As IMsTscAxEvents_OnLogonErrorEvent = New IMsTscAxEvents_OnLogonErrorEvent(lError)
            Me.parent.RaiseOnLogonError(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnFocusReleased(ByVal iDirection As Integer) Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
            Dim e As IMsTscAxEvents_OnFocusReleasedEvent = New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
            Me.parent.RaiseOnFocusReleased(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' The user name string is forwarded as received and is not stored on this object.
        ''' </summary>
        Public Overridable Sub OnUserNameAcquired(ByVal bstrUserName As String) Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
            Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
            Me.parent.RaiseOnUserNameAcquired(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' The Boolean mouse-mode flag is wrapped and forwarded unchanged.
        ''' </summary>
        Public Overridable Sub OnMouseInputModeChanged(ByVal fMouseModeRelative As Boolean) Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
            Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
            Me.parent.RaiseOnMouseInputModeChanged(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnServiceMessageReceived(ByVal serviceMessage As String) Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
            Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
            Me.parent.RaiseOnServiceMessageReceived(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnConnectionBarPullDown(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' qualityLevel is unsigned while bandwidth and rtt are signed; all three are forwarded
        ''' without conversion or range checks.
        ''' </summary>
        Public Overridable Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
            Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
            Me.parent.RaiseOnNetworkStatusChanged(Me.parent, e)
        End Sub
        
        Public Overridable Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnDevicesButtonPressed(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' Fires with an empty EventArgs, so handlers learn only that reconnection finished, not
        ''' which attempt succeeded.
        ''' </summary>
        Public Overridable Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
            Dim e As System.EventArgs = New System.EventArgs
            Me.parent.RaiseOnAutoReconnected(Me.parent, e)
        End Sub
        
        ''' <summary>
        ''' Unlike OnAutoReconnecting, this is a Sub: nothing is returned and nothing is read back
        ''' from e after the Raise call, so values handlers set on the args object do not reach the
        ''' control through this method.
        ''' </summary>
        Public Overridable Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, ByVal networkAvailable As Boolean, ByVal attemptCount As Integer, ByVal maxAttemptCount As Integer) Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
            Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
            Me.parent.RaiseOnAutoReconnecting2(Me.parent, e)
        End Sub
    End Class
End Namespace
