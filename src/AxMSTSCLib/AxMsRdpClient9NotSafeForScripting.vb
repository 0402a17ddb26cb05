Namespace AxMSTSCLib
''' <summary>
''' Hosts the remote desktop ActiveX control of this CLSID and raises its IMsTscAxEvents events.
''' </summary>
<System.Windows.Forms.AxHost.ClsidAttribute("{8b918b82-7985-4c24-89df-c33ad2bbfbcd}"), System.ComponentModel.DesignTimeVisible(True), System.ComponentModel.DefaultEvent("OnConnecting")> Public Class AxMsRdpClient9NotSafeForScripting
    Inherits System.Windows.Forms.AxHost
    ''' <summary>
    ''' Holds the sink constructed in CreateSink and registered for IMsTscAxEvents on the control.
    ''' The field keeps a reference to it while the host lives.
    ''' </summary>
    Private eventMulticaster As AxMsRdpClient9NotSafeForScriptingEventMulticaster
    ''' <summary>
    ''' Holds the connection opened by CreateSink and closed by DetachSink. Its value is Nothing
    ''' until CreateSink completes without throwing.
    ''' </summary>
    Private cookie As System.Windows.Forms.AxHost.ConnectionPointCookie
    ''' <summary>
    ''' Holds the control's object in its MSTSCLib.IMsRdpClient6 form, assigned by AttachInterfaces.
    ''' It is the event source in CreateSink, so it must be set before the sink connects.
    ''' </summary>
    Private ocx As MSTSCLib.IMsRdpClient6
    ''' <summary>
    ''' The CLSID given to AxHost is identical to the one on the ClsidAttribute, and AxHost uses it
    ''' to create the ActiveX control.
    ''' </summary>
    Public Sub New()
        MyBase.New("8b918b82-7985-4c24-89df-c33ad2bbfbcd")
    End Sub
    ''' <summary>
    ''' Events declared with System.EventHandler get a plain EventArgs. Typed events get the
    ''' argument object their Raise method received. Raising an event that has no subscribers does
    ''' nothing.
    ''' </summary>
    Public Event OnConnecting As System.EventHandler
    Public Event OnConnected As System.EventHandler
    Public Event OnLoginComplete As System.EventHandler
    Public Event OnDisconnected As IMsTscAxEvents_OnDisconnectedEventHandler
    Public Event OnEnterFullScreenMode As System.EventHandler
    Public Event OnLeaveFullScreenMode As System.EventHandler
    Public Event OnChannelReceivedData As IMsTscAxEvents_OnChannelReceivedDataEventHandler
    Public Event OnRequestGoFullScreen As System.EventHandler
    Public Event OnRequestLeaveFullScreen As System.EventHandler
    Public Event OnFatalError As IMsTscAxEvents_OnFatalErrorEventHandler
    Public Event OnWarning As IMsTscAxEvents_OnWarningEventHandler
    Public Event OnRemoteDesktopSizeChange As IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler
    Public Event OnIdleTimeoutNotification As System.EventHandler
    Public Event OnRequestContainerMinimize As System.EventHandler
    ''' <summary>
    ''' These delegate fields stand in for events, because a Visual Basic Event cannot use a
    ''' delegate returning a value and these handlers must return one to the Raise functions. A
    ''' plain assignment overwrites the existing handler unless delegates are combined.
    ''' </summary>
    Public OnConfirmCloseEvent As IMsTscAxEvents_OnConfirmCloseEventHandler
    ''' <summary>
    ''' If the delegate combines more than one handler, all are invoked, but only the final
    ''' handler's Boolean comes back.
    ''' </summary>
    Public OnReceivedTSPublicKeyEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
    ''' <summary>
    ''' While this is Nothing, RaiseOnOnAutoReconnecting returns automatic continuation by default.
    ''' </summary>
    Public OnAutoReconnectingEvent As IMsTscAxEvents_OnAutoReconnectingEventHandler
    Public Event OnAuthenticationWarningDisplayed As System.EventHandler
    Public Event OnAuthenticationWarningDismissed As System.EventHandler
    Public Event OnRemoteProgramResult As IMsTscAxEvents_OnRemoteProgramResultEventHandler
    Public Event OnRemoteProgramDisplayed As IMsTscAxEvents_OnRemoteProgramDisplayedEventHandler
    Public Event OnRemoteWindowDisplayed As IMsTscAxEvents_OnRemoteWindowDisplayedEventHandler
    Public Event OnLogonError As IMsTscAxEvents_OnLogonErrorEventHandler
    Public Event OnFocusReleased As IMsTscAxEvents_OnFocusReleasedEventHandler
    Public Event OnUserNameAcquired As IMsTscAxEvents_OnUserNameAcquiredEventHandler
    Public Event OnMouseInputModeChanged As IMsTscAxEvents_OnMouseInputModeChangedEventHandler
    Public Event OnServiceMessageReceived As IMsTscAxEvents_OnServiceMessageReceivedEventHandler
    Public Event OnConnectionBarPullDown As System.EventHandler
    Public Event OnNetworkStatusChanged As IMsTscAxEvents_OnNetworkStatusChangedEventHandler
    Public Event OnDevicesButtonPressed As System.EventHandler
    Public Event OnAutoReconnected As System.EventHandler
    Public Event OnAutoReconnecting2 As IMsTscAxEvents_OnAutoReconnecting2EventHandler
    ''' <summary>
    ''' Constructs the sink and connects it to the control's IMsTscAxEvents connection point.
    ''' Exceptions are swallowed, so the host is still created, but control events never reach the
    ''' public events.
    ''' </summary>
    Protected Overrides Sub CreateSink()
        Try
            ' The sink is created before the cookie because the cookie constructor on the next
            ' line receives it.
            eventMulticaster = New AxMsRdpClient9NotSafeForScriptingEventMulticaster(Me)
            ' ConnectionPointCookie locates the IMsTscAxEvents connection point on ocx and advises
            ' the sink. If ocx is Nothing or has no such point, it throws and cookie is not
            ' reassigned.
            cookie = New System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Disconnects what CreateSink attached. With cookie still Nothing, the resulting exception is
    ''' caught and the method does nothing.
    ''' </summary>
    Protected Overrides Sub DetachSink()
        Try
            cookie.Disconnect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' AxHost invokes this after creating the ActiveX control so that typed references can be kept.
    ''' Here the one reference kept is IMsRdpClient6.
    ''' </summary>
    Protected Overrides Sub AttachInterfaces()
        Try
            ' If the object from GetOcx does not support MSTSCLib.IMsRdpClient6, the cast fails
            ' and the exception is discarded. ocx stays Nothing, and CreateSink later fails
            ' silently.
            ocx = CType(Me.GetOcx, MSTSCLib.IMsRdpClient6)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The RaiseOnOn methods are Friend, so only code inside this assembly can raise the public
    ''' events. They pass sender and e straight through, and handlers run synchronously on the
    ''' calling thread in the order they were added.
    ''' </summary>
    Friend Sub RaiseOnOnConnecting(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnecting(sender, e)
    End Sub
    Friend Sub RaiseOnOnConnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnected(sender, e)
    End Sub
    Friend Sub RaiseOnOnLoginComplete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLoginComplete(sender, e)
    End Sub
    Friend Sub RaiseOnOnDisconnected(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
        RaiseEvent OnDisconnected(sender, e)
    End Sub
    Friend Sub RaiseOnOnEnterFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnEnterFullScreenMode(sender, e)
    End Sub
    Friend Sub RaiseOnOnLeaveFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLeaveFullScreenMode(sender, e)
    End Sub
    Friend Sub RaiseOnOnChannelReceivedData(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
        RaiseEvent OnChannelReceivedData(sender, e)
    End Sub
    Friend Sub RaiseOnOnRequestGoFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestGoFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnOnRequestLeaveFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestLeaveFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnOnFatalError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
        RaiseEvent OnFatalError(sender, e)
    End Sub
    Friend Sub RaiseOnOnWarning(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
        RaiseEvent OnWarning(sender, e)
    End Sub
    Friend Sub RaiseOnOnRemoteDesktopSizeChange(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        RaiseEvent OnRemoteDesktopSizeChange(sender, e)
    End Sub
    Friend Sub RaiseOnOnIdleTimeoutNotification(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnIdleTimeoutNotification(sender, e)
    End Sub
    Friend Sub RaiseOnOnRequestContainerMinimize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestContainerMinimize(sender, e)
    End Sub
    ''' <summary>
    ''' Gives False when no handler is assigned, because AndAlso stops before Invoke on a Nothing
    ''' field. With A then B combined, B's Boolean is returned.
    ''' </summary>
    Friend Function RaiseOnOnConfirmClose(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
        Return OnConfirmCloseEvent IsNot Nothing AndAlso OnConfirmCloseEvent.Invoke(sender, e)
    End Function
    ''' <summary>
    ''' Uses the same rule as RaiseOnOnConfirmClose: False without a handler, otherwise the last
    ''' handler's Boolean.
    ''' </summary>
    Friend Function RaiseOnOnReceivedTSPublicKey(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
        Return OnReceivedTSPublicKeyEvent IsNot Nothing AndAlso OnReceivedTSPublicKeyEvent.Invoke(sender, e)
    End Function
    ''' <summary>
    ''' Passes back the handler's state when OnAutoReconnectingEvent is set, and otherwise drops
    ''' through to the fixed value below.
    ''' </summary>
    Friend Function RaiseOnOnAutoReconnecting(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
        If OnAutoReconnectingEvent IsNot Nothing Then
            Return OnAutoReconnectingEvent.Invoke(sender, e)
        End If
        ' This value is returned when no handler is attached:
        ' MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic.
        Return MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic
    End Function
    Friend Sub RaiseOnOnAuthenticationWarningDisplayed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnOnAuthenticationWarningDismissed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDismissed(sender, e)
    End Sub
    Friend Sub RaiseOnOnRemoteProgramResult(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
        RaiseEvent OnRemoteProgramResult(sender, e)
    End Sub
    Friend Sub RaiseOnOnRemoteProgramDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
        RaiseEvent OnRemoteProgramDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnOnRemoteWindowDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
        RaiseEvent OnRemoteWindowDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnOnLogonError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
        RaiseEvent OnLogonError(sender, e)
    End Sub
    Friend Sub RaiseOnOnFocusReleased(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
        RaiseEvent OnFocusReleased(sender, e)
    End Sub
    Friend Sub RaiseOnOnUserNameAcquired(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
        RaiseEvent OnUserNameAcquired(sender, e)
    End Sub
    Friend Sub RaiseOnOnMouseInputModeChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
        RaiseEvent OnMouseInputModeChanged(sender, e)
    End Sub
    Friend Sub RaiseOnOnServiceMessageReceived(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
        RaiseEvent OnServiceMessageReceived(sender, e)
    End Sub
    Friend Sub RaiseOnOnConnectionBarPullDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnectionBarPullDown(sender, e)
    End Sub
    Friend Sub RaiseOnOnNetworkStatusChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
        RaiseEvent OnNetworkStatusChanged(sender, e)
    End Sub
    Friend Sub RaiseOnOnDevicesButtonPressed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnDevicesButtonPressed(sender, e)
    End Sub
    Friend Sub RaiseOnOnAutoReconnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAutoReconnected(sender, e)
    End Sub
    ''' <summary>
    ''' OnAutoReconnecting2 is an ordinary event. Its handlers return nothing and many may
    ''' subscribe, unlike the OnAutoReconnectingEvent field.
    ''' </summary>
    Friend Sub RaiseOnOnAutoReconnecting2(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)
        RaiseEvent OnAutoReconnecting2(sender, e)
    End Sub
End Class
End Namespace
