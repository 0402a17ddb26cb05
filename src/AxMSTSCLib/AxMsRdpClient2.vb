' Hosts the Remote Desktop ActiveX client as a Windows Forms control by wrapping the COM interface
' MSTSCLib.IMsRdpClient2. AxHost creates the COM object from the class ID. AttachInterfaces then
' caches the interface in iMsRdpClient2, and CreateSink advises the control's IMsTscAxEvents
' connection point to an AxMsRdpClient2EventMulticaster built around this control. Every property
' and method checks the cached interface first and forwards the call, so each one throws
' InvalidActiveXStateException until the control has been created. Events reach subscribers
' through the Friend Raise methods, and three callbacks hand a return value back to the COM side
' through public delegate fields.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.AxHost

Namespace AxMSTSCLib
<System.Windows.Forms.AxHost.Clsid("{9059f30f-4eb1-4bd2-9fdc-36f43a218f4a}"), System.ComponentModel.DefaultEvent("OnConnecting"), System.ComponentModel.DesignTimeVisible(True)>  _
Partial Public Class AxMsRdpClient2
	Inherits System.Windows.Forms.AxHost
	
	''' <summary>
	''' Cached interface to the COM object, set only by AttachInterfaces. While it is Nothing, every
	''' member of this class throws instead of forwarding, so its null state marks "not yet created"
	''' for the whole wrapper.
	''' </summary>
	Private iMsRdpClient2 As MSTSCLib.IMsRdpClient2
	''' <summary>
	''' Sink object that receives the COM event callbacks. CreateSink builds it with a reference to
	''' this control so the callbacks can be forwarded to the Raise methods.
	''' </summary>
	Private eventMulticaster As AxMsRdpClient2EventMulticaster
	''' <summary>
	''' Cookie for the event advise made in CreateSink. DetachSink uses it to unadvise. It stays
	''' Nothing if CreateSink failed.
	''' </summary>
	Private connectionPoint As System.Windows.Forms.AxHost.ConnectionPointCookie
	
	Public Sub New()
		' The class ID string is the same GUID as the Clsid attribute on the class. AxHost uses it
		' to create the underlying COM object when the control's handle is created.
		MyBase.New("9059f30f-4eb1-4bd2-9fdc-36f43a218f4a")
	End Sub
	
	''' <summary>
	''' Hidden serialization keeps the Windows Forms designer from writing this value into generated
	''' code. The value lives in the COM object, which does not exist at design time. DispId ties
	''' the wrapper member to the COM dispatch ID.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(1)>  _
	Public Overridable Property Server() As String
		Get
			' This guard, repeated in every member, turns a call made before AttachInterfaces has
			' stored the interface into InvalidActiveXStateException. Without it the call would
			' hit a null reference. The second argument records whether a get, set or method call
			' was attempted.
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Server", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			' Assigning to the property name sets the Get's return value in VB. The value is
			' fetched live from the COM object on each read and is never cached in this class.
			Server = iMsRdpClient2.Server
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Server", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			' The setter writes straight through to the COM object. Any validation or range limits
			' are applied there, not here.
			iMsRdpClient2.Server = value
		End Set
	End Property
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(2)>  _
	Public Overridable Property Domain() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Domain", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			Domain = iMsRdpClient2.Domain
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Domain", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.Domain = value
		End Set
	End Property
	<System.Runtime.InteropServices.DispId(3), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable Property UserName() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			UserName = iMsRdpClient2.UserName
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.UserName = value
		End Set
	End Property
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(4)>  _
	Public Overridable Property DisconnectedText() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DisconnectedText", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			DisconnectedText = iMsRdpClient2.DisconnectedText
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DisconnectedText", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.DisconnectedText = value
		End Set
	End Property
	<System.Runtime.InteropServices.DispId(5), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable Property ConnectingText() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ConnectingText", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			ConnectingText = iMsRdpClient2.ConnectingText
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ConnectingText", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.ConnectingText = value
		End Set
	End Property
	''' <summary>
	''' Read-only, because the connection state is owned by the COM object and only changes through
	''' Connect, Disconnect and the client's own activity.
	''' </summary>
	<System.Runtime.InteropServices.DispId(6), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property Connected() As Short
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Connected", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			' The value comes back as a Short exactly as the interface returns it. It is not
			' mapped to a Boolean, so callers compare the raw number.
			Connected = iMsRdpClient2.Connected
		End Get
	End Property
	''' <summary>
	''' DesktopWidth and DesktopHeight are plain Integer pass-throughs. A value such as 1024 by 768
	''' is handed to the COM object unchanged.
	''' </summary>
	<System.Runtime.InteropServices.DispId(12), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable Property DesktopWidth() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DesktopWidth", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			DesktopWidth = iMsRdpClient2.DesktopWidth
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DesktopWidth", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.DesktopWidth = value
		End Set
	End Property
	<System.Runtime.InteropServices.DispId(13), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable Property DesktopHeight() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DesktopHeight", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			DesktopHeight = iMsRdpClient2.DesktopHeight
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("DesktopHeight", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.DesktopHeight = value
		End Set
	End Property
	''' <summary>
	''' StartConnected is exposed as an Integer, not a Boolean, matching the interface type it
	''' forwards to.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(16)>  _
	Public Overridable Property StartConnected() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("StartConnected", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			StartConnected = iMsRdpClient2.StartConnected
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("StartConnected", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.StartConnected = value
		End Set
	End Property
	''' <summary>
	''' The scroll bar flags are read-only Integers reported by the COM object. They cannot be set
	''' from the wrapper.
	''' </summary>
	<System.Runtime.InteropServices.DispId(17), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property HorizontalScrollBarVisible() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("HorizontalScrollBarVisible", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			HorizontalScrollBarVisible = iMsRdpClient2.HorizontalScrollBarVisible
		End Get
	End Property
	<System.Runtime.InteropServices.DispId(18), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property VerticalScrollBarVisible() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("VerticalScrollBarVisible", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			VerticalScrollBarVisible = iMsRdpClient2.VerticalScrollBarVisible
		End Get
	End Property
	''' <summary>
	''' Write-only, with no getter. The title can be pushed to the client but never read back
	''' through this wrapper. Browsable(False) also hides it from the property grid.
	''' </summary>
	<System.ComponentModel.Browsable(False), System.Runtime.InteropServices.DispId(19), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable WriteOnly Property FullScreenTitle() As String
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("FullScreenTitle", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.FullScreenTitle = value
		End Set
	End Property
	''' <summary>
	''' CipherStrength and Version are read-only values reported by the COM object. The wrapper only
	''' forwards them.
	''' </summary>
	<System.Runtime.InteropServices.DispId(20), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property CipherStrength() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("CipherStrength", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			CipherStrength = iMsRdpClient2.CipherStrength
		End Get
	End Property
	<System.Runtime.InteropServices.DispId(21), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property Version() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			Version = iMsRdpClient2.Version
		End Get
	End Property
	<System.Runtime.InteropServices.DispId(22), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property SecuredSettingsEnabled() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("SecuredSettingsEnabled", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			SecuredSettingsEnabled = iMsRdpClient2.SecuredSettingsEnabled
		End Get
	End Property
	''' <summary>
	''' Returns a settings object owned by the COM client. Changes made through the returned
	''' interface act on the client directly, without passing through this wrapper.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False), System.Runtime.InteropServices.DispId(97)>  _
	Public Overridable ReadOnly Property SecuredSettings() As MSTSCLib.IMsTscSecuredSettings
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("SecuredSettings", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			SecuredSettings = iMsRdpClient2.SecuredSettings
		End Get
	End Property
	''' <summary>
	''' The AdvancedSettings, AdvancedSettings2 and AdvancedSettings3 getters each hand out a
	''' different interface type from the same client. Callers pick the one whose members they need.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False), System.Runtime.InteropServices.DispId(98)>  _
	Public Overridable ReadOnly Property AdvancedSettings() As MSTSCLib.IMsTscAdvancedSettings
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("AdvancedSettings", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			AdvancedSettings = iMsRdpClient2.AdvancedSettings
		End Get
	End Property
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(99), System.ComponentModel.Browsable(False)>  _
	Public Overridable ReadOnly Property Debugger() As MSTSCLib.IMsTscDebug
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("Debugger", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			Debugger = iMsRdpClient2.Debugger
		End Get
	End Property
	''' <summary>
	''' ColorDepth is forwarded unchecked. Whatever Integer the caller supplies goes straight to the
	''' COM object.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(100)>  _
	Public Overridable Property ColorDepth() As Integer
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ColorDepth", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			ColorDepth = iMsRdpClient2.ColorDepth
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ColorDepth", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.ColorDepth = value
		End Set
	End Property
	<System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(101)>  _
	Public Overridable ReadOnly Property AdvancedSettings2() As MSTSCLib.IMsRdpClientAdvancedSettings
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("AdvancedSettings2", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			AdvancedSettings2 = iMsRdpClient2.AdvancedSettings2
		End Get
	End Property
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(102), System.ComponentModel.Browsable(False)>  _
	Public Overridable ReadOnly Property SecuredSettings2() As MSTSCLib.IMsRdpClientSecuredSettings
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("SecuredSettings2", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			SecuredSettings2 = iMsRdpClient2.SecuredSettings2
		End Get
	End Property
	''' <summary>
	''' Read-only. It is read from the client as an MSTSCLib.ExtendedDisconnectReasonCode, typically
	''' after OnDisconnected has fired.
	''' </summary>
	<System.Runtime.InteropServices.DispId(103), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable ReadOnly Property ExtendedDisconnectReason() As MSTSCLib.ExtendedDisconnectReasonCode
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ExtendedDisconnectReason", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			ExtendedDisconnectReason = iMsRdpClient2.ExtendedDisconnectReason
		End Get
	End Property
	''' <summary>
	''' FullScreen is forwarded as a Boolean. The OnEnterFullScreenMode and OnLeaveFullScreenMode
	''' events are raised separately, through their Raise methods.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.Runtime.InteropServices.DispId(104)>  _
	Public Overridable Property FullScreen() As Boolean
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("FullScreen", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			FullScreen = iMsRdpClient2.FullScreen
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("FullScreen", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.FullScreen = value
		End Set
	End Property
	<System.Runtime.InteropServices.DispId(200), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>  _
	Public Overridable ReadOnly Property AdvancedSettings3() As MSTSCLib.IMsRdpClientAdvancedSettings2
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("AdvancedSettings3", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			AdvancedSettings3 = iMsRdpClient2.AdvancedSettings3
		End Get
	End Property
	''' <summary>
	''' ConnectedStatusText follows the same guarded get and set pattern as the other text
	''' properties.
	''' </summary>
	<System.Runtime.InteropServices.DispId(201), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Overridable Property ConnectedStatusText() As String
		Get
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ConnectedStatusText", AxHost.ActiveXInvokeKind.PropertyGet)
			End If
			ConnectedStatusText = iMsRdpClient2.ConnectedStatusText
		End Get
		Set
			If iMsRdpClient2 Is Nothing Then
				Throw New AxHost.InvalidActiveXStateException("ConnectedStatusText", AxHost.ActiveXInvokeKind.PropertySet)
			End If
			iMsRdpClient2.ConnectedStatusText = value
		End Set
	End Property
	''' <summary>
	''' VB cannot declare an event whose handler returns a value, so the three answering handlers
	''' are the public delegate fields OnConfirmCloseEvent, OnReceivedTSPublicKeyEvent and
	''' OnAutoReconnectingEvent. The Raise functions below read them directly.
	''' </summary>
	Public Event OnConnecting As System.EventHandler
	''' <summary>
	''' Declared with Public Event, so subscribers attach with AddHandler or Handles. Each event
	''' fires only when its matching Friend Raise method is called, and RaiseEvent does nothing when
	''' no handler is attached.
	''' </summary>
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
	''' These fields are public, so callers assign a handler with "=" rather than AddHandler, and
	''' each assignment replaces the previous handler. If several delegates are combined into one
	''' field, invoking it returns only the last handler's value. For example, two handlers
	''' returning True then False give False.
	''' </summary>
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
	
	
	''' <summary>
	''' Forwards a channel option setting to the client, checking the cached interface first like
	''' every other member. The channel name and option bits are passed through without checks here.
	''' </summary>
	Public Overridable Sub SetVirtualChannelOptions(ByVal chanName As String, ByVal chanOptions As Integer)
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("SetVirtualChannelOptions", AxHost.ActiveXInvokeKind.MethodInvoke)
		Else
			' Putting an argument in parentheses makes VB pass a temporary copy of the expression.
			' Even if the interop signature took a parameter ByRef, the caller's variable could
			' not be changed.
			iMsRdpClient2.SetVirtualChannelOptions((chanName), (chanOptions))
		End If
		
	End Sub
	''' <summary>
	''' Reads the option value for one named channel from the client. Unlike the Subs, the function
	''' throws and then falls through to a single assignment, with no Else branch.
	''' </summary>
	Public Overridable Function GetVirtualChannelOptions(ByVal chanName As String) As Integer
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("GetVirtualChannelOptions", AxHost.ActiveXInvokeKind.MethodInvoke)
		End If
		' The result is whatever Integer the COM object reports. No mapping or default is applied
		' in the wrapper.
		GetVirtualChannelOptions = iMsRdpClient2.GetVirtualChannelOptions((chanName))
		
	End Function
	''' <summary>
	''' Asks the client whether it can close, returning its MSTSCLib.ControlCloseStatus unchanged.
	''' Any confirmation callback goes through RaiseOnOnConfirmClose.
	''' </summary>
	Public Overridable Function RequestClose() As MSTSCLib.ControlCloseStatus
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("RequestClose", AxHost.ActiveXInvokeKind.MethodInvoke)
		End If
		RequestClose = iMsRdpClient2.RequestClose
		
	End Function
	''' <summary>
	''' Starts a connection using the Server, Domain, UserName and other values already set on the
	''' client. Those properties must therefore be assigned before this call, because the wrapper
	''' stores none of them itself.
	''' </summary>
	Public Overridable Sub Connect()
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("Connect", AxHost.ActiveXInvokeKind.MethodInvoke)
		Else
			iMsRdpClient2.Connect()
		End If
		
	End Sub
	''' <summary>
	''' Forwards the disconnect request. The client reports the result through the OnDisconnected
	''' event rather than a return value.
	''' </summary>
	Public Overridable Sub Disconnect()
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("Disconnect", AxHost.ActiveXInvokeKind.MethodInvoke)
		Else
			iMsRdpClient2.Disconnect()
		End If
		
	End Sub
	''' <summary>
	''' Forwards a channel-list string to the client unchanged. Its format is handled entirely by
	''' the COM object.
	''' </summary>
	Public Overridable Sub CreateVirtualChannels(ByVal newVal As String)
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("CreateVirtualChannels", AxHost.ActiveXInvokeKind.MethodInvoke)
		Else
			iMsRdpClient2.CreateVirtualChannels((newVal))
		End If
		
	End Sub
	''' <summary>
	''' Sends string data on a named channel through the client. Data coming back is raised through
	''' OnChannelReceivedData instead.
	''' </summary>
	Public Overridable Sub SendOnVirtualChannel(ByVal chanName As String, ByVal chanData As String)
		If iMsRdpClient2 Is Nothing Then
			Throw New AxHost.InvalidActiveXStateException("SendOnVirtualChannel", AxHost.ActiveXInvokeKind.MethodInvoke)
		Else
			iMsRdpClient2.SendOnVirtualChannel((chanName), (chanData))
		End If
		
	End Sub
	
	''' <summary>
	''' Advises the client's IMsTscAxEvents connection point to eventMulticaster, using the interface
	''' stored by AttachInterfaces. The public On... events can only fire after this succeeds. An exception
	''' here is swallowed, which leaves connectionPoint Nothing.
	''' </summary>
	Protected Overrides Sub CreateSink()
		Try
			' The multicaster gets a reference to this control, which is how COM callbacks reach
			' the Raise methods below.
			eventMulticaster = New AxMsRdpClient2EventMulticaster(Me)
			' ConnectionPointCookie performs the advise on the cached interface for
			' IMsTscAxEvents. If iMsRdpClient2 is still Nothing at this point, the resulting
			' exception is absorbed by the Catch below.
			connectionPoint = New System.Windows.Forms.AxHost.ConnectionPointCookie(iMsRdpClient2, eventMulticaster, GetType(MSTSCLib.IMsTscAxEvents))
		Catch ex As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Undoes the advise made by CreateSink. Exceptions are discarded, including the case where
	''' connectionPoint was never set because CreateSink failed.
	''' </summary>
	Protected Overrides Sub DetachSink()
		Try
			' Disconnect on the cookie removes the sink from the COM object. After this the COM
			' object delivers no further events to eventMulticaster.
			connectionPoint.Disconnect()
		Catch ex As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Stores the interface that every wrapper member depends on. CreateSink also reads it, so it
	''' must run before the sink is created.
	''' </summary>
	Protected Overrides Sub AttachInterfaces()
		Try
			' GetOcx returns the raw COM object, and CType queries it for IMsRdpClient2. If that
			' cast fails, the exception is discarded and iMsRdpClient2 stays Nothing, so every
			' later member call throws InvalidActiveXStateException.
			iMsRdpClient2 = CType(Me.GetOcx, MSTSCLib.IMsRdpClient2)
		Catch ex As System.Exception
		End Try
	End Sub
	
	''' <summary>
	''' Friend, so only code in this assembly can raise the event. It passes sender and e through
	''' unchanged, so subscribers see whatever sender the caller supplies.
	''' </summary>
	Friend Sub RaiseOnOnConnecting(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnConnecting(sender, e)
	End Sub
	Friend Sub RaiseOnOnConnected(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnConnected(sender, e)
	End Sub
	Friend Sub RaiseOnOnLoginComplete(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnLoginComplete(sender, e)
	End Sub
	''' <summary>
	''' Typed Raise methods like this one carry the client's event data in the IMsTscAxEvents_...
	''' event-argument class, passed through as received.
	''' </summary>
	Friend Sub RaiseOnOnDisconnected(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
		RaiseEvent OnDisconnected(sender, e)
	End Sub
	Friend Sub RaiseOnOnEnterFullScreenMode(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnEnterFullScreenMode(sender, e)
	End Sub
	Friend Sub RaiseOnOnLeaveFullScreenMode(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnLeaveFullScreenMode(sender, e)
	End Sub
	Friend Sub RaiseOnOnChannelReceivedData(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnChannelReceivedDataEvent)
		RaiseEvent OnChannelReceivedData(sender, e)
	End Sub
	Friend Sub RaiseOnOnRequestGoFullScreen(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnRequestGoFullScreen(sender, e)
	End Sub
	Friend Sub RaiseOnOnRequestLeaveFullScreen(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnRequestLeaveFullScreen(sender, e)
	End Sub
	Friend Sub RaiseOnOnFatalError(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)
		RaiseEvent OnFatalError(sender, e)
	End Sub
	Friend Sub RaiseOnOnWarning(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
		RaiseEvent OnWarning(sender, e)
	End Sub
	Friend Sub RaiseOnOnRemoteDesktopSizeChange(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
		RaiseEvent OnRemoteDesktopSizeChange(sender, e)
	End Sub
	Friend Sub RaiseOnOnIdleTimeoutNotification(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnIdleTimeoutNotification(sender, e)
	End Sub
	Friend Sub RaiseOnOnRequestContainerMinimize(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnRequestContainerMinimize(sender, e)
	End Sub
	''' <summary>
	''' Returns the answer from the OnConfirmCloseEvent delegate. With no handler assigned, the If
	''' is skipped and the function returns the Boolean default, False.
	''' </summary>
	Friend Function RaiseOnOnConfirmClose(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnConfirmCloseEvent) As Boolean
		If Not OnConfirmCloseEvent Is Nothing Then
			' Calls the delegate field like a method. Any exception thrown by the handler
			' propagates to the caller of this function, because there is no Try here.
			RaiseOnOnConfirmClose = OnConfirmCloseEvent(sender, e)
		End If
	End Function
	''' <summary>
	''' Same pattern as RaiseOnOnConfirmClose. The handler's Boolean is passed back, and with no
	''' handler assigned the result is False.
	''' </summary>
	Friend Function RaiseOnOnReceivedTSPublicKey(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnReceivedTSPublicKeyEvent) As Boolean
		If Not OnReceivedTSPublicKeyEvent Is Nothing Then
			RaiseOnOnReceivedTSPublicKey = OnReceivedTSPublicKeyEvent(sender, e)
		End If
	End Function
	Friend Function RaiseOnOnAutoReconnecting(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnAutoReconnectingEvent) As MSTSCLib.AutoReconnectContinueState
		' OnAutoReconnectingEvent is the public delegate field of the handler. It is invoked
		' directly because RaiseEvent cannot return a value.
		If Not OnAutoReconnectingEvent Is Nothing Then
			RaiseOnOnAutoReconnecting = OnAutoReconnectingEvent(sender, e)
		Else
			' Without a handler, the result is explicitly set to autoReconnectContinueAutomatic
			' rather than the enum's default value. This makes it the only answering callback here
			' whose fallback is chosen in code.
			RaiseOnOnAutoReconnecting = MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic
		End If
	End Function
	''' <summary>
	''' The remaining Raise methods follow the same RaiseEvent pass-through pattern, and none of
	''' them returns a value to the COM side.
	''' </summary>
	Friend Sub RaiseOnOnAuthenticationWarningDisplayed(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnAuthenticationWarningDisplayed(sender, e)
	End Sub
	Friend Sub RaiseOnOnAuthenticationWarningDismissed(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnAuthenticationWarningDismissed(sender, e)
	End Sub
	Friend Sub RaiseOnOnRemoteProgramResult(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteProgramResultEvent)
		RaiseEvent OnRemoteProgramResult(sender, e)
	End Sub
	Friend Sub RaiseOnOnRemoteProgramDisplayed(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteProgramDisplayedEvent)
		RaiseEvent OnRemoteProgramDisplayed(sender, e)
	End Sub
	Friend Sub RaiseOnOnRemoteWindowDisplayed(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteWindowDisplayedEvent)
		RaiseEvent OnRemoteWindowDisplayed(sender, e)
	End Sub
	Friend Sub RaiseOnOnLogonError(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnLogonErrorEvent)
		RaiseEvent OnLogonError(sender, e)
	End Sub
	Friend Sub RaiseOnOnFocusReleased(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnFocusReleasedEvent)
		RaiseEvent OnFocusReleased(sender, e)
	End Sub
	Friend Sub RaiseOnOnUserNameAcquired(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnUserNameAcquiredEvent)
		RaiseEvent OnUserNameAcquired(sender, e)
	End Sub
	Friend Sub RaiseOnOnMouseInputModeChanged(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnMouseInputModeChangedEvent)
		RaiseEvent OnMouseInputModeChanged(sender, e)
	End Sub
	Friend Sub RaiseOnOnServiceMessageReceived(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnServiceMessageReceivedEvent)
		RaiseEvent OnServiceMessageReceived(sender, e)
	End Sub
	Friend Sub RaiseOnOnConnectionBarPullDown(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnConnectionBarPullDown(sender, e)
	End Sub
	Friend Sub RaiseOnOnNetworkStatusChanged(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnNetworkStatusChangedEvent)
		RaiseEvent OnNetworkStatusChanged(sender, e)
	End Sub
	Friend Sub RaiseOnOnDevicesButtonPressed(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnDevicesButtonPressed(sender, e)
	End Sub
	Friend Sub RaiseOnOnAutoReconnected(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnAutoReconnected(sender, e)
	End Sub
	''' <summary>
	''' OnAutoReconnecting2 is a normal event with no return value. It is separate from the
	''' OnAutoReconnectingEvent delegate field, whose handler decides the result of
	''' RaiseOnOnAutoReconnecting.
	''' </summary>
	Friend Sub RaiseOnOnAutoReconnecting2(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnAutoReconnecting2Event)
		RaiseEvent OnAutoReconnecting2(sender, e)
	End Sub
End Class
End Namespace
