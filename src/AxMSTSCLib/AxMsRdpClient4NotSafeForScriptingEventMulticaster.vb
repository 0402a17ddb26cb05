' Receives the remote desktop client's COM event callbacks through IMsTscAxEvents and relays each
' one to the AxMsRdpClient4NotSafeForScripting wrapper given at construction, by calling that
' wrapper's matching Raise method. Each callback packs its arguments into an event-args object and
' hands it over with the wrapper as sender. For the callbacks that return a value or take a ByRef
' argument, the answer is read back from that same object after the Raise call returns, so
' handlers on the wrapper decide the result by setting fields on it. The parent reference is the
' only state, and it is fixed for the object's lifetime.
Namespace AxMSTSCLib


''' <summary>
''' With ClassInterfaceType.None, no class interface is generated for COM, so the object is reached
''' from COM only through the interfaces it implements, here IMsTscAxEvents.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AxMsRdpClient4NotSafeForScriptingEventMulticaster
    Implements MSTSCLib.IMsTscAxEvents

    ''' <summary>
    ''' Every callback dereferences this field, so if it is Nothing, each incoming event throws
    ''' NullReferenceException instead of reaching any listener.
    ''' </summary>
    Private parent As AxMsRdpClient4NotSafeForScripting

    ''' <summary>
    ''' Stores the wrapper that will raise the .NET events; nothing else is set up, so the object is
    ''' ready to receive callbacks as soon as it is built.
    ''' </summary>
    Public Sub New(ByVal parent As AxMsRdpClient4NotSafeForScripting)
        MyBase.New()
        Me.parent = parent
    End Sub

    ''' <summary>
    ''' Every handler is Overridable, so a subclass can intercept a callback before or instead of
    ''' the relay to the parent. Callbacks without arguments, like this one, pass a fresh EventArgs.
    ''' </summary>
    Public Overridable Overloads Sub OnConnecting() _
                    Implements MSTSCLib.IMsTscAxEvents.OnConnecting
        Dim e As EventArgs = New EventArgs()
        ' The sender passed is the wrapper, not this multicaster, so listeners see the control as
        ' the source of the event.
        parent.RaiseOnConnecting(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnConnected() _
                    Implements MSTSCLib.IMsTscAxEvents.OnConnected
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnConnected(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnLoginComplete() _
                    Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnLoginComplete(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnDisconnected(ByVal discReason As Integer) _
                    Implements MSTSCLib.IMsTscAxEvents.OnDisconnected
        ' The disconnect reason code is passed through unchanged; any interpretation of it is left
        ' to the listeners.
        Dim e As IMsTscAxEvents_OnDisconnectedEvent = New IMsTscAxEvents_OnDisconnectedEvent(discReason)
        parent.RaiseOnDisconnected(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnEnterFullScreenMode() _
                    Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnEnterFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnLeaveFullScreenMode() _
                    Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnLeaveFullScreenMode(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnChannelReceivedData _
                            (ByVal chanName As String, ByVal data As String) _
                        Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData
        ' The channel name and data strings are forwarded as received, with no check for Nothing
        ' or empty values.
        Dim e As IMsTscAxEvents_OnChannelReceivedDataEvent = New IMsTscAxEvents_OnChannelReceivedDataEvent _
                            (chanName, data)
        parent.RaiseOnChannelReceivedData(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRequestGoFullScreen() _
                    Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnRequestGoFullScreen(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRequestLeaveFullScreen() _
                    Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnRequestLeaveFullScreen(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnFatalError(ByVal errorCode As Integer) _
                    Implements MSTSCLib.IMsTscAxEvents.OnFatalError
        ' The error code goes to listeners unchanged; this method neither stops nor alters the
        ' connection itself.
        Dim e As IMsTscAxEvents_OnFatalErrorEvent = New IMsTscAxEvents_OnFatalErrorEvent(errorCode)
        parent.RaiseOnFatalError(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnWarning(ByVal warningCode As Integer) _
                    Implements MSTSCLib.IMsTscAxEvents.OnWarning
        Dim e As IMsTscAxEvents_OnWarningEvent = New IMsTscAxEvents_OnWarningEvent(warningCode)
        parent.RaiseOnWarning(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRemoteDesktopSizeChange _
                            (ByVal width As Integer, _
                             ByVal height As Integer) _
                        Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange
        ' Width and height are copied into the args as given; no range check is done here.
        Dim e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent = New IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent _
                            (width, height)
        parent.RaiseOnRemoteDesktopSizeChange(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnIdleTimeoutNotification() _
                    Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnIdleTimeoutNotification(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRequestContainerMinimize() _
                    Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnRequestContainerMinimize(Me.parent, e)
    End Sub

    Public Overridable Overloads Function OnConfirmClose() As Boolean _
                    Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose
        ' The args object has to exist before the raise, because handlers write their answer onto
        ' it.
        Dim e As IMsTscAxEvents_OnConfirmCloseEvent = New IMsTscAxEvents_OnConfirmCloseEvent()
        parent.RaiseOnConfirmClose(Me.parent, e)
        ' The Boolean returned to the control is whatever pfAllowClose holds once every handler
        ' has run. The last handler to assign it wins, and if none assigns it, the value comes
        ' from the args constructor.
        Return e.pfAllowClose
    End Function

    Public Overridable Overloads Function OnReceivedTSPublicKey(ByVal publicKey As String) _
                As Boolean Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey
        Dim e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent = New IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey)
        ' The public key string is exposed to handlers, and their decision comes back on
        ' e.pfContinueLogon.
        parent.RaiseOnReceivedTSPublicKey(Me.parent, e)

        ' The value is read only after RaiseOnConfirmClose's counterpart here,
        ' RaiseOnReceivedTSPublicKey, has returned; reading it before the raise would ignore every
        ' handler's choice.
        Return e.pfContinueLogon
    End Function

    Public Overridable Overloads Function OnAutoReconnecting(ByVal disconnectReason As Integer, ByVal attemptCount As Integer) _
            As MSTSCLib.AutoReconnectContinueState Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting
        ' The reason and attempt count arrive together, so a handler can, for example, see attempt
        ' 3 and set a different continue state than it did on attempt 1.
        Dim e As IMsTscAxEvents_OnAutoReconnectingEvent = New IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount)
        parent.RaiseOnAutoReconnecting(Me.parent, e)

        ' The AutoReconnectContinueState the control acts on is taken from the args after the
        ' raise, following the same read-back pattern as OnConfirmClose.
        Return e.autoReconnectContinueState
    End Function

    Public Overridable Overloads Sub OnAuthenticationWarningDisplayed() _
                        Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnAuthenticationWarningDisplayed(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnAuthenticationWarningDismissed() _
                    Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnAuthenticationWarningDismissed(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRemoteProgramResult _
                            (ByVal bstrRemoteProgram As String, _
                             ByVal lError As MSTSCLib.RemoteProgramResult, _
                             ByVal vbIsExecutable As Boolean) _
                        Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult
        ' The program name, result code and executable flag are bundled into a single args object
        ' in the same order the control supplied them.
        Dim e As IMsTscAxEvents_OnRemoteProgramResultEvent = New _
                            IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable)
        parent.RaiseOnRemoteProgramResult(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRemoteProgramDisplayed _
                            (ByVal vbDisplayed As Boolean, _
                             ByVal uDisplayInformation As UInteger) _
                        Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed
        Dim e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent = _
          New IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation)
        parent.RaiseOnRemoteProgramDisplayed(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnRemoteWindowDisplayed _
                            (ByVal vbDisplayed As Boolean, _
                             ByRef hwnd As MSTSCLib._RemotableHandle, _
                             ByVal windowAttribute As MSTSCLib.RemoteWindowDisplayedAttribute) _
                        Implements MSTSCLib.IMsTscAxEvents.OnRemoteWindowDisplayed
        ' The incoming hwnd is copied into the args, so handlers see the value the control passed.
        Dim e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent = _
           New IMsTscAxEvents_OnRemoteWindowDisplayedEvent(vbDisplayed, hwnd, windowAttribute)
        parent.RaiseOnRemoteWindowDisplayed(Me.parent, e)
        ' This write-back must follow the raise. Because hwnd is ByRef, assigning e.hwnd here
        ' returns any handler's change to the COM caller; without it, such changes would be lost.
        hwnd = e.hwnd
    End Sub

    Public Overridable Overloads Sub OnLogonError _
                            (ByVal lError As Integer) _
                        Implements MSTSCLib.IMsTscAxEvents.OnLogonError
        Dim e As IMsTscAxEvents_OnLogonErrorEvent = _
          New IMsTscAxEvents_OnLogonErrorEvent(lError)
        parent.RaiseOnLogonError(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnFocusReleased _
                            (ByVal iDirection As Integer) _
                        Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased
        Dim e As IMsTscAxEvents_OnFocusReleasedEvent = _
          New IMsTscAxEvents_OnFocusReleasedEvent(iDirection)
        parent.RaiseOnFocusReleased(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnUserNameAcquired _
                            (ByVal bstrUserName As String) _
                        Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired
        Dim e As IMsTscAxEvents_OnUserNameAcquiredEvent = _
             New IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName)
        parent.RaiseOnUserNameAcquired(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnMouseInputModeChanged _
                            (ByVal fMouseModeRelative As Boolean) _
                        Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged
        Dim e As IMsTscAxEvents_OnMouseInputModeChangedEvent = _
             New IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative)
        parent.RaiseOnMouseInputModeChanged(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnServiceMessageReceived _
                            (ByVal serviceMessage As String) _
                        Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageReceived
        Dim e As IMsTscAxEvents_OnServiceMessageReceivedEvent = _
             New IMsTscAxEvents_OnServiceMessageReceivedEvent(serviceMessage)
        parent.RaiseOnServiceMessageReceived(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnConnectionBarPullDown() Implements MSTSCLib.IMsTscAxEvents.OnConnectionBarPullDown
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnConnectionBarPullDown(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnNetworkStatusChanged(ByVal qualityLevel As UInteger, ByVal bandwidth As Integer, ByVal rtt As Integer) Implements MSTSCLib.IMsTscAxEvents.OnNetworkStatusChanged
        ' qualityLevel is a UInteger while bandwidth and rtt are Integer; all three go into the
        ' args unchanged, in that order.
        Dim e As IMsTscAxEvents_OnNetworkStatusChangedEvent = New IMsTscAxEvents_OnNetworkStatusChangedEvent(qualityLevel, bandwidth, rtt)
        parent.RaiseOnNetworkStatusChanged(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnDevicesButtonPressed() Implements MSTSCLib.IMsTscAxEvents.OnDevicesButtonPressed
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnDevicesButtonPressed(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnAutoReconnected() Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnected
        ' This callback carries no arguments and is relayed with a fresh EventArgs, like the other
        ' argument-free callbacks.
        Dim e As EventArgs = New EventArgs()
        parent.RaiseOnAutoReconnected(Me.parent, e)
    End Sub

    Public Overridable Overloads Sub OnAutoReconnecting2(ByVal disconnectReason As Integer, _
                                                         ByVal networkAvailable As Boolean, _
                                                         ByVal attemptCount As Integer, _
                                                         ByVal maxAttemptCount As Integer) _
                                                    Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting2
        ' Unlike OnAutoReconnecting, this callback is a Sub and nothing is read back from e
        ' afterwards, so a value a handler stores on the args does not reach the control.
        Dim e As IMsTscAxEvents_OnAutoReconnecting2Event = New IMsTscAxEvents_OnAutoReconnecting2Event(disconnectReason, networkAvailable, attemptCount, maxAttemptCount)
        parent.RaiseOnAutoReconnecting2(Me.parent, e)
    End Sub


End Class
End Namespace
