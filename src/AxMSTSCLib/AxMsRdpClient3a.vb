' Hosts the terminal-services client ActiveX control from MSTSCLib as a Windows Forms control by
' deriving from AxHost, which creates the COM object from the class id. AttachInterfaces stores
' that object as IMsRdpClient3 in ocx, and every public property and method forwards to ocx only
' after a guard that throws InvalidActiveXStateException while ocx is Nothing. CreateSink
' registers an event multicaster on the IMsTscAxEvents connection point, and DetachSink undoes
' that registration. The Friend Raise methods turn incoming notifications into .NET events, except
' three value-returning callbacks, which are public delegate fields. Members that touch ocx can
' therefore only be used after AttachInterfaces has run successfully.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Namespace AxMSTSCLib
''' <summary>
''' The ClsidAttribute and the string passed to MyBase.New hold the same class id, so a change to
''' one must be made to both. DefaultEvent makes OnConnecting the event the designer wires up on
''' double-click, and DesignTimeVisible(True) lets designers show the control.
''' </summary>
<System.Windows.Forms.AxHost.ClsidAttribute("{6a6f4b83-45c5-4ca9-bdd9-0d81c12295e4}"), System.ComponentModel.DesignTimeVisible(True), System.ComponentModel.DefaultEvent("OnConnecting")> Public Class AxMsRdpClient3a
Inherits System.Windows.Forms.AxHost
    ''' <summary>
    ''' Built in CreateSink with a reference back to this control, then handed to the connection
    ''' point as the receiver of IMsTscAxEvents notifications.
    ''' </summary>
    Private eventMulticaster As AxMsRdpClient3aEventMulticaster
    ''' <summary>
    ''' Registration handle returned when the sink is attached. DetachSink calls Disconnect on it to
    ''' stop event delivery. It stays Nothing if CreateSink failed.
    ''' </summary>
    Private cookie As System.Windows.Forms.AxHost.ConnectionPointCookie
    ''' <summary>
    ''' Typed reference to the hosted COM object, assigned only in AttachInterfaces. While it is
    ''' Nothing, every public property and method throws InvalidActiveXStateException instead of
    ''' calling into COM.
    ''' </summary>
    Private ocx As MSTSCLib.IMsRdpClient3
    ''' <summary>
    ''' Only hands the class id string to AxHost. The ActiveX instance is created later in the
    ''' AxHost lifecycle, so ocx is still Nothing when this constructor returns.
    ''' </summary>
    Public Sub New()
        MyBase.New("6a6f4b83-45c5-4ca9-bdd9-0d81c12295e4")
    End Sub
    ''' <summary>
    ''' Every property has the same shape: a guard on ocx, then a get or set forwarded straight to
    ''' the COM object with no caching or validation here. DispId ties the member to the COM
    ''' dispatch id. Hidden keeps the Windows Forms designer from writing the value into generated
    ''' form code, so these values are assigned from code at run time.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(1)> Public Overridable Property Server() As String
        Get
            ' The guard fires when the COM object is absent, either before AttachInterfaces has
            ' run or after its cast failed. The first argument is the name reported by the
            ' exception. The second records that a property read was attempted; setters pass
            ' PropertySet and methods pass MethodInvoke.
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17492), AxHost.ActiveXInvokeKind.PropertyGet)
            ' Returns whatever the COM object reports. No local copy is kept, so each read goes
            ' back to the control.
            Server = ocx.Server
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17508), AxHost.ActiveXInvokeKind.PropertySet)
            ' Forwarded as given. An empty string or Nothing is not checked here and reaches the
            ' COM object unchanged.
            ocx.Server = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)> Public Overridable Property Domain() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17524), AxHost.ActiveXInvokeKind.PropertyGet)
            ' Domain and UserName follow the same pass-through pattern as Server in both
            ' directions.
            Domain = ocx.Domain
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17540), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.Domain = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(3)> Public Overridable Property UserName() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17556), AxHost.ActiveXInvokeKind.PropertyGet)
            UserName = ocx.UserName
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17576), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.UserName = value
        End Set
    End Property
    ''' <summary>
    ''' The status display strings, DisconnectedText and ConnectingText, are forwarded unchanged;
    ''' this class never formats or stores them.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4)> Public Overridable Property DisconnectedText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17596), AxHost.ActiveXInvokeKind.PropertyGet)
            DisconnectedText = ocx.DisconnectedText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17632), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DisconnectedText = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(5)> Public Overridable Property ConnectingText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17668), AxHost.ActiveXInvokeKind.PropertyGet)
            ConnectingText = ocx.ConnectingText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17700), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ConnectingText = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only and typed Short, so callers get the raw numeric code the COM object returns. There
    ''' is no setter; this class offers Connect and Disconnect as the way to change connection
    ''' state.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(6)> Public Overridable ReadOnly Property Connected() As Short
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17732), AxHost.ActiveXInvokeKind.PropertyGet)
            Connected = ocx.Connected
        End Get
    End Property
    ''' <summary>
    ''' The width is forwarded unchanged: 1024 reaches the COM object as 1024. There is no range
    ''' check or rounding here, so this wrapper does not catch an invalid size.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(12)> Public Overridable Property DesktopWidth() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17754), AxHost.ActiveXInvokeKind.PropertyGet)
            DesktopWidth = ocx.DesktopWidth
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17782), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DesktopWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Same pass-through as DesktopWidth. The two setters are independent, so setting one never
    ''' touches the other.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(13)> Public Overridable Property DesktopHeight() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17810), AxHost.ActiveXInvokeKind.PropertyGet)
            DesktopHeight = ocx.DesktopHeight
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17840), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.DesktopHeight = value
        End Set
    End Property
    ''' <summary>
    ''' The Integer value is forwarded as is. This wrapper neither interprets it nor calls Connect
    ''' on its own.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(16)> Public Overridable Property StartConnected() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17870), AxHost.ActiveXInvokeKind.PropertyGet)
            StartConnected = ocx.StartConnected
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17902), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.StartConnected = value
        End Set
    End Property
    ''' <summary>
    ''' Both scroll-bar properties are read-only views of the control's state and are re-read from
    ''' COM on every access.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(17)> Public Overridable ReadOnly Property HorizontalScrollBarVisible() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17934), AxHost.ActiveXInvokeKind.PropertyGet)
            HorizontalScrollBarVisible = ocx.HorizontalScrollBarVisible
        End Get
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(18)> Public Overridable ReadOnly Property VerticalScrollBarVisible() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(17990), AxHost.ActiveXInvokeKind.PropertyGet)
            VerticalScrollBarVisible = ocx.VerticalScrollBarVisible
        End Get
    End Property
    ''' <summary>
    ''' Write-only and hidden from the Properties window by Browsable(False). With no getter, the
    ''' value cannot be read back through this wrapper.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(19)> Public Overridable WriteOnly Property FullScreenTitle() As String
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18042), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.FullScreenTitle = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(20)> Public Overridable ReadOnly Property CipherStrength() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18076), AxHost.ActiveXInvokeKind.PropertyGet)
            CipherStrength = ocx.CipherStrength
        End Get
    End Property
    ''' <summary>
    ''' CipherStrength, Version and SecuredSettingsEnabled are read-only and reported straight from
    ''' the COM object without conversion.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(21)> Public Overridable ReadOnly Property Version() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18108), AxHost.ActiveXInvokeKind.PropertyGet)
            Version = ocx.Version
        End Get
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(22)> Public Overridable ReadOnly Property SecuredSettingsEnabled() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18126), AxHost.ActiveXInvokeKind.PropertyGet)
            SecuredSettingsEnabled = ocx.SecuredSettingsEnabled
        End Get
    End Property
    ''' <summary>
    ''' The settings and debug accessors return COM interface objects obtained from the control.
    ''' Calls made on those returned objects go straight to COM and do not pass through this class's
    ''' ocx guard.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(97)> Public Overridable ReadOnly Property SecuredSettings() As MSTSCLib.IMsTscSecuredSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18174), AxHost.ActiveXInvokeKind.PropertyGet)
            SecuredSettings = ocx.SecuredSettings
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(98)> Public Overridable ReadOnly Property AdvancedSettings() As MSTSCLib.IMsTscAdvancedSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18208), AxHost.ActiveXInvokeKind.PropertyGet)
            AdvancedSettings = ocx.AdvancedSettings
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(99)> Public Overridable ReadOnly Property Debugger() As MSTSCLib.IMsTscDebug
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18244), AxHost.ActiveXInvokeKind.PropertyGet)
            Debugger = ocx.Debugger
        End Get
    End Property
    ''' <summary>
    ''' The Integer is forwarded unchanged in both directions, so any value outside what the control
    ''' accepts is not filtered here.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(100)> Public Overridable Property ColorDepth() As Integer
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18264), AxHost.ActiveXInvokeKind.PropertyGet)
            ColorDepth = ocx.ColorDepth
        End Get
        Set(ByVal value As Integer)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18288), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ColorDepth = value
        End Set
    End Property
    ''' <summary>
    ''' The numbered settings accessors each return a different interface type. AdvancedSettings2
    ''' gives IMsRdpClientAdvancedSettings, AdvancedSettings3 gives IMsRdpClientAdvancedSettings2,
    ''' and AdvancedSettings4 gives IMsRdpClientAdvancedSettings3, so the number in the property
    ''' name is one above the interface suffix.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(101)> Public Overridable ReadOnly Property AdvancedSettings2() As MSTSCLib.IMsRdpClientAdvancedSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18312), AxHost.ActiveXInvokeKind.PropertyGet)
            AdvancedSettings2 = ocx.AdvancedSettings2
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(102)> Public Overridable ReadOnly Property SecuredSettings2() As MSTSCLib.IMsRdpClientSecuredSettings
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18350), AxHost.ActiveXInvokeKind.PropertyGet)
            SecuredSettings2 = ocx.SecuredSettings2
        End Get
    End Property
    ''' <summary>
    ''' Typed as the ExtendedDisconnectReasonCode enum. The value comes straight from COM, so a code
    ''' with no matching member still arrives as an unnamed enum value rather than failing.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(103)> Public Overridable ReadOnly Property ExtendedDisconnectReason() As MSTSCLib.ExtendedDisconnectReasonCode
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18386), AxHost.ActiveXInvokeKind.PropertyGet)
            ExtendedDisconnectReason = ocx.ExtendedDisconnectReason
        End Get
    End Property
    ''' <summary>
    ''' Setting this only forwards the Boolean. OnEnterFullScreenMode and OnLeaveFullScreenMode are
    ''' never raised by this setter; they can only arrive through the Friend Raise methods.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(104)> Public Overridable Property FullScreen() As Boolean
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18438), AxHost.ActiveXInvokeKind.PropertyGet)
            FullScreen = ocx.FullScreen
        End Get
        Set(ByVal value As Boolean)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18462), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.FullScreen = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(200)> Public Overridable ReadOnly Property AdvancedSettings3() As MSTSCLib.IMsRdpClientAdvancedSettings2
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18486), AxHost.ActiveXInvokeKind.PropertyGet)
            AdvancedSettings3 = ocx.AdvancedSettings3
        End Get
    End Property
    ''' <summary>
    ''' Forwarded in both directions like Server, with no check for empty or Nothing.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(201)> Public Overridable Property ConnectedStatusText() As String
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18524), AxHost.ActiveXInvokeKind.PropertyGet)
            ConnectedStatusText = ocx.ConnectedStatusText
        End Get
        Set(ByVal value As String)
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18566), AxHost.ActiveXInvokeKind.PropertySet)
            ocx.ConnectedStatusText = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(300)> Public Overridable ReadOnly Property AdvancedSettings4() As MSTSCLib.IMsRdpClientAdvancedSettings3
        Get
            If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18608), AxHost.ActiveXInvokeKind.PropertyGet)
            AdvancedSettings4 = ocx.AdvancedSettings4
        End Get
    End Property
    ''' <summary>
    ''' Events without a return value are raised through the matching Friend Raise method with
    ''' RaiseEvent. If nobody has subscribed, that raise does nothing.
    ''' </summary>
    Public Event OnConnecting As System.EventHandler
    Public Event OnConnected As System.EventHandler
    Public Event OnLoginComplete As System.EventHandler
    ''' <summary>
    ''' Unlike OnConnecting, this event uses a dedicated handler type, so subscribers receive an
    ''' IMsTscAxEvents_OnDisconnectedEvent argument instead of EventArgs.
    ''' </summary>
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
    ''' This is a public delegate field rather than an event because its callback returns a value;
    ''' see RaiseOnConfirmClose. Subscribers assign or combine delegates on the field directly, and
    ''' a plain assignment replaces any handler already there.
    ''' </summary>
    Public OnConfirmCloseEvent As IMsTscAxEvents_OnConfirmCloseEventHandler
    ''' <summary>
    ''' Uses the same field pattern as OnConfirmCloseEvent. Its Boolean result becomes the return
    ''' value of RaiseOnReceivedTSPublicKey.
    ''' </summary>
    Public OnReceivedTSPublicKeyEvent As IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
    ''' <summary>
    ''' Field-based for the same reason: its handler returns an AutoReconnectContinueState. When the
    ''' field is left Nothing, RaiseOnAutoReconnecting falls back to autoReconnectContinueAutomatic.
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
    ''' <summary>
    ''' OnAutoReconnecting2 is a normal event and returns nothing, unlike the
    ''' OnAutoReconnectingEvent field.
    ''' </summary>
    Public Event OnAutoReconnecting2 As IMsTscAxEvents_OnAutoReconnecting2EventHandler
    ''' <summary>
    ''' Passes the channel name and Int32 options straight through. No name lookup or validation
    ''' happens in this class.
    ''' </summary>
    Public Overridable Sub SetVirtualChannelOptions(ByVal chanName As System.String, ByVal chanOptions As System.Int32)
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18646), AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.SetVirtualChannelOptions(chanName, chanOptions)
    End Sub
    ''' <summary>
    ''' Returns the Int32 options value the COM object reports for chanName, unchanged.
    ''' </summary>
    Public Overridable Function GetVirtualChannelOptions(ByVal chanName As System.String) As System.Int32
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18698), AxHost.ActiveXInvokeKind.MethodInvoke)
        GetVirtualChannelOptions = ocx.GetVirtualChannelOptions(chanName)
    End Function
    ''' <summary>
    ''' Returns the ControlCloseStatus produced by the COM object without interpreting it.
    ''' </summary>
    Public Overridable Function RequestClose() As MSTSCLib.ControlCloseStatus
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18750), AxHost.ActiveXInvokeKind.MethodInvoke)
        RequestClose = ocx.RequestClose()
    End Function
    ''' <summary>
    ''' Takes no arguments. Anything the connection needs has to come from state already set on the
    ''' COM object, for example through Server.
    ''' </summary>
    Public Overridable Sub Connect()
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18778), AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.Connect()
    End Sub
    ''' <summary>
    ''' Has no return value. OnDisconnected is the disconnect notification this class exposes to
    ''' callers.
    ''' </summary>
    Public Overridable Sub Disconnect()
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18796), AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.Disconnect()
    End Sub
    ''' <summary>
    ''' The string is passed to the COM object unchanged; this class does not split or parse it.
    ''' </summary>
    Public Overridable Sub CreateVirtualChannels(ByVal newVal As System.String)
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18820), AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.CreateVirtualChannels(newVal)
    End Sub
    ''' <summary>
    ''' Sends chanData as a String with chanName unchanged. Nothing here checks that the channel was
    ''' created first.
    ''' </summary>
    Public Overridable Sub SendOnVirtualChannel(ByVal chanName As System.String, ByVal chanData As System.String)
        If (Me.ocx Is Nothing) Then Throw New AxHost.InvalidActiveXStateException(RJT0lJh8SQ1sj7nLa7.j.X142feSvI(18866), AxHost.ActiveXInvokeKind.MethodInvoke)
        ocx.SendOnVirtualChannel(chanName, chanData)
    End Sub
    ''' <summary>
    ''' First creates the multicaster, then registers it on the IMsTscAxEvents connection point of
    ''' ocx, so ocx must already be set by AttachInterfaces. Any exception from either step is
    ''' caught and discarded. The control then receives no events, but property and method
    ''' forwarding still works.
    ''' </summary>
    Protected Overrides Sub CreateSink()
        Try
            eventMulticaster = New AxMsRdpClient3aEventMulticaster(Me)
            ' The cookie links the COM source to the sink for the IMsTscAxEvents interface.
            ' Keeping it in a field lets DetachSink remove the registration later.
            cookie = New System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Stops event delivery by disconnecting the cookie. If CreateSink never produced a cookie, it
    ''' is Nothing here, and the resulting exception is caught by the empty Catch.
    ''' </summary>
    Protected Overrides Sub DetachSink()
        Try
            cookie.Disconnect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' AxHost calls this once the COM object exists; it casts that object to IMsRdpClient3. If the
    ''' object lacks that interface, the cast throws and the exception is discarded. ocx then stays
    ''' Nothing, and every guarded member throws InvalidActiveXStateException.
    ''' </summary>
    Protected Overrides Sub AttachInterfaces()
        Try
            ocx = CType(Me.GetOcx, MSTSCLib.IMsRdpClient3)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The Raise methods are Friend, so only code in this assembly can call them. They pass the
    ''' given sender and arguments on unchanged, so handlers see whatever sender the caller
    ''' supplied, not necessarily this control.
    ''' </summary>
    Friend Sub RaiseOnConnecting(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnecting(sender, e)
    End Sub
    Friend Sub RaiseOnConnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnected(sender, e)
    End Sub
    Friend Sub RaiseOnLoginComplete(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLoginComplete(sender, e)
    End Sub
    ''' <summary>
    ''' Handlers run synchronously, in subscription order, on the calling thread before this method
    ''' returns.
    ''' </summary>
    Friend Sub RaiseOnDisconnected(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
        RaiseEvent OnDisconnected(sender, e)
    End Sub
    Friend Sub RaiseOnEnterFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnEnterFullScreenMode(sender, e)
    End Sub
    Friend Sub RaiseOnLeaveFullScreenMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnLeaveFullScreenMode(sender, e)
    End Sub
    Friend Sub RaiseOnChannelReceivedData(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
        RaiseEvent OnChannelReceivedData(sender, e)
    End Sub
    Friend Sub RaiseOnRequestGoFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestGoFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnRequestLeaveFullScreen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestLeaveFullScreen(sender, e)
    End Sub
    Friend Sub RaiseOnFatalError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
        RaiseEvent OnFatalError(sender, e)
    End Sub
    Friend Sub RaiseOnWarning(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
        RaiseEvent OnWarning(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteDesktopSizeChange(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        RaiseEvent OnRemoteDesktopSizeChange(sender, e)
    End Sub
    Friend Sub RaiseOnIdleTimeoutNotification(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnIdleTimeoutNotification(sender, e)
    End Sub
    Friend Sub RaiseOnRequestContainerMinimize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnRequestContainerMinimize(sender, e)
    End Sub
    Friend Function RaiseOnConfirmClose(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
        ' RaiseEvent cannot return a value, so the public delegate field is invoked directly. With
        ' no handler the result is False. With several handlers only the last handler's return
        ' value is kept.
        Return OnConfirmCloseEvent IsNot Nothing AndAlso OnConfirmCloseEvent.Invoke(sender, e)
    End Function
    ''' <summary>
    ''' Follows the same pattern as RaiseOnConfirmClose: the result is False when no handler is
    ''' attached. If two combined handlers return True and then False, the caller gets False.
    ''' </summary>
    Friend Function RaiseOnReceivedTSPublicKey(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
        Return OnReceivedTSPublicKeyEvent IsNot Nothing AndAlso OnReceivedTSPublicKeyEvent.Invoke(sender, e)
    End Function
    ''' <summary>
    ''' Unlike the Boolean callbacks, a missing handler does not yield a negative answer here; the
    ''' method returns autoReconnectContinueAutomatic. When a handler is attached, its returned
    ''' state is passed back, or the last one's if several are combined.
    ''' </summary>
    Friend Function RaiseOnAutoReconnecting(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
        If OnAutoReconnectingEvent IsNot Nothing Then
            Return OnAutoReconnectingEvent.Invoke(sender, e)
        End If
        Return MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic
    End Function
    Friend Sub RaiseOnAuthenticationWarningDisplayed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnAuthenticationWarningDismissed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAuthenticationWarningDismissed(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteProgramResult(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
        RaiseEvent OnRemoteProgramResult(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteProgramDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
        RaiseEvent OnRemoteProgramDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnRemoteWindowDisplayed(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
        RaiseEvent OnRemoteWindowDisplayed(sender, e)
    End Sub
    Friend Sub RaiseOnLogonError(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
        RaiseEvent OnLogonError(sender, e)
    End Sub
    Friend Sub RaiseOnFocusReleased(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
        RaiseEvent OnFocusReleased(sender, e)
    End Sub
    Friend Sub RaiseOnUserNameAcquired(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
        RaiseEvent OnUserNameAcquired(sender, e)
    End Sub
    Friend Sub RaiseOnMouseInputModeChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
        RaiseEvent OnMouseInputModeChanged(sender, e)
    End Sub
    Friend Sub RaiseOnServiceMessageReceived(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
        RaiseEvent OnServiceMessageReceived(sender, e)
    End Sub
    Friend Sub RaiseOnConnectionBarPullDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnConnectionBarPullDown(sender, e)
    End Sub
    Friend Sub RaiseOnNetworkStatusChanged(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
        RaiseEvent OnNetworkStatusChanged(sender, e)
    End Sub
    Friend Sub RaiseOnDevicesButtonPressed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnDevicesButtonPressed(sender, e)
    End Sub
    Friend Sub RaiseOnAutoReconnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent OnAutoReconnected(sender, e)
    End Sub
    ''' <summary>
    ''' Produces no value for its caller, unlike RaiseOnAutoReconnecting, even though both relate to
    ''' automatic reconnection.
    ''' </summary>
    Friend Sub RaiseOnAutoReconnecting2(ByVal sender As System.Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)
        RaiseEvent OnAutoReconnecting2(sender, e)
    End Sub
End Class
End Namespace
