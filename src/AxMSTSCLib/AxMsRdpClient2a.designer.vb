Namespace AxMSTSCLib
<System.ComponentModel.DesignTimeVisible(True), _
 System.Windows.Forms.AxHost.Clsid("{971127bb-259f-48c2-bd75-5f97a3331551}"), _
 System.ComponentModel.DefaultEvent("OnConnecting")> _
Partial Public Class AxMsRdpClient2a
    Inherits System.Windows.Forms.AxHost

    <System.Runtime.InteropServices.DispIdAttribute(1), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property Server() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.Server
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Server", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.Server = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(2), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property Domain() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Domain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.Domain
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Domain", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.Domain = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(3), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property UserName() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.UserName
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.UserName = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(4), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property DisconnectedText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DisconnectedText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.DisconnectedText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DisconnectedText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DisconnectedText = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(5), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property ConnectingText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectingText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.ConnectingText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectingText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ConnectingText = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(6), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property Connected() As Short
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Connected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.Connected
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(12), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property DesktopWidth() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.DesktopWidth
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DesktopWidth = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(13), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property DesktopHeight() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.DesktopHeight
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("DesktopHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DesktopHeight = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(16), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property StartConnected() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("StartConnected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.StartConnected
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("StartConnected", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.StartConnected = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(17), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property HorizontalScrollBarVisible() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("HorizontalScrollBarVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.HorizontalScrollBarVisible
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(18), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property VerticalScrollBarVisible() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("VerticalScrollBarVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.VerticalScrollBarVisible
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(19), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable WriteOnly Property FullScreenTitle() As String
        Set(ByVal Val As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreenTitle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.FullScreenTitle = Val
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(20), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property CipherStrength() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("CipherStrength", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.CipherStrength
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(21), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property Version() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Version", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.Version
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(22), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property SecuredSettingsEnabled() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettingsEnabled", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.SecuredSettingsEnabled
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(97), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property SecuredSettings() As MSTSCLib.IMsTscSecuredSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettings", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.SecuredSettings
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(98), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property AdvancedSettings() As MSTSCLib.IMsTscAdvancedSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.AdvancedSettings
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(99), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property Debugger() As MSTSCLib.IMsTscDebug
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Debugger", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.Debugger
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(100), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property ColorDepth() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ColorDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.ColorDepth
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ColorDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ColorDepth = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(101), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property AdvancedSettings2() As MSTSCLib.IMsRdpClientAdvancedSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings2", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.AdvancedSettings2
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(102), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property SecuredSettings2() As MSTSCLib.IMsRdpClientSecuredSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SecuredSettings2", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.SecuredSettings2
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(103), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property ExtendedDisconnectReason() As MSTSCLib.ExtendedDisconnectReasonCode
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ExtendedDisconnectReason", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.ExtendedDisconnectReason
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(104), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property FullScreen() As Boolean
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreen", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.FullScreen
        End Get
        Set(ByVal value As Boolean)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("FullScreen", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.FullScreen = value
        End Set
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(200), System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property AdvancedSettings3() As MSTSCLib.IMsRdpClientAdvancedSettings2
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("AdvancedSettings3", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.AdvancedSettings3
        End Get
    End Property

    <System.Runtime.InteropServices.DispIdAttribute(201), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property ConnectedStatusText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectedStatusText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet)
            Return ocx.ConnectedStatusText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectedStatusText", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ConnectedStatusText = value
        End Set
    End Property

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

    Public OnConfirmCloseEvent As IMsTscAxEvents_OnConfirmCloseEventHandler

    Public OnReceivedTSPublicKeyEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler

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

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Sub SetVirtualChannelOptions(ByVal chanName As String, ByVal chanOptions As Integer)
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SetVirtualChannelOptions", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.SetVirtualChannelOptions(chanName, chanOptions)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Function GetVirtualChannelOptions(ByVal chanName As String) As Integer
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("GetVirtualChannelOptions", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        Dim pChanOptions As Integer
        pChanOptions = ocx.GetVirtualChannelOptions(chanName)
        Return pChanOptions
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Function RequestClose() As MSTSCLib.ControlCloseStatus
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("RequestClose", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        Dim pCloseStatus As MSTSCLib.ControlCloseStatus
        pCloseStatus = ocx.RequestClose()
        Return pCloseStatus
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Sub Connect()
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Connect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.Connect()
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Sub Disconnect()
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("Disconnect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.Disconnect()
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Sub CreateVirtualChannels(ByVal newVal As String)
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateVirtualChannels", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.CreateVirtualChannels(newVal)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Overridable Sub SendOnVirtualChannel(ByVal chanName As String, ByVal chanData As String)
        If (Me.ocx Is Nothing) Then Throw New System.Windows.Forms.AxHost.InvalidActiveXStateException("SendOnVirtualChannel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.SendOnVirtualChannel(chanName, chanData)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Protected Overrides Sub CreateSink()
        Try
            Me.eventMulticaster = New AxMsRdpClient2aEventMulticaster(Me)
            Me.cookie = New System.Windows.Forms.AxHost.ConnectionPointCookie(Me.ocx, Me.eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
        Catch
        End Try
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Protected Overrides Sub DetachSink()
        Try
            Me.cookie.Disconnect()
        Catch
        End Try
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Protected Overrides Sub AttachInterfaces()
        Try
            Me.ocx = CType(Me.GetOcx(), MSTSCLib.IMsRdpClient2)
        Catch
        End Try
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnConnectingEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnecting(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnConnectedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnected(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnLoginCompleteEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLoginComplete(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnDisconnectedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
        RaiseEvent OnDisconnected(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnEnterFullScreenModeEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnEnterFullScreenMode(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnLeaveFullScreenModeEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLeaveFullScreenMode(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnChannelReceivedDataEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
        RaiseEvent OnChannelReceivedData(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRequestGoFullScreenEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestGoFullScreen(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRequestLeaveFullScreenEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestLeaveFullScreen(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnFatalErrorEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
        RaiseEvent OnFatalError(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnWarningEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
        RaiseEvent OnWarning(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRemoteDesktopSizeChangeEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        RaiseEvent OnRemoteDesktopSizeChange(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnIdleTimeoutNotificationEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnIdleTimeoutNotification(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRequestContainerMinimizeEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestContainerMinimize(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Function OnOnConfirmCloseEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
        If Not (Me.OnConfirmCloseEvent Is Nothing) Then
            Return Me.OnConfirmCloseEvent(sender, e)
        End If
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Function OnOnReceivedTSPublicKeyEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
        If Not (Me.OnReceivedTSPublicKeyEvent Is Nothing) Then
            Return Me.OnReceivedTSPublicKeyEvent(sender, e)
        End If
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Function OnOnAutoReconnectingEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
        If Not (Me.OnAutoReconnectingEvent Is Nothing) Then
            Return Me.OnAutoReconnectingEvent(sender, e)
        End If
        Return MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnAuthenticationWarningDisplayedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDisplayed(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnAuthenticationWarningDismissedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDismissed(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRemoteProgramResultEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
        RaiseEvent OnRemoteProgramResult(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRemoteProgramDisplayedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
        RaiseEvent OnRemoteProgramDisplayed(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnRemoteWindowDisplayedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
        RaiseEvent OnRemoteWindowDisplayed(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnLogonErrorEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
        RaiseEvent OnLogonError(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnFocusReleasedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
        RaiseEvent OnFocusReleased(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnUserNameAcquiredEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
        RaiseEvent OnUserNameAcquired(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnMouseInputModeChangedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
        RaiseEvent OnMouseInputModeChanged(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnServiceMessageReceivedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
        RaiseEvent OnServiceMessageReceived(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnConnectionBarPullDownEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnectionBarPullDown(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnNetworkStatusChangedEventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
        RaiseEvent OnNetworkStatusChanged(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnDevicesButtonPressedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnDevicesButtonPressed(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnAutoReconnectedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAutoReconnected(sender, e)
    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Friend Sub OnOnAutoReconnecting2EventHandler(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)
        RaiseEvent OnAutoReconnecting2(sender, e)
    End Sub
End Class
End Namespace
