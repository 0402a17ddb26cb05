' Declares managed views of COM interfaces on the Remote Desktop client control, so .NET code can
' set gateway transport options, list devices and drives and switch their redirection, and run a
' session: server, credentials, desktop size, connect, disconnect and virtual channels. With
' ComImport there is no managed implementation; the runtime wraps the native object and routes
' each call through the interface named by the Guid. The collection interfaces hand out device and
' drive objects, whose RedirectionState is then set one at a time. IMsTscAx also returns further
' interfaces for secured, advanced and debug settings. Calls bind by vtable slot, so the member
' order in each interface must match the native layout.
Namespace MSTSCLib

''' <summary>
''' The TypeLibType value &amp;H1040 combines the dual (&amp;H40) and dispatchable (&amp;H1000) type
''' flags. With no InterfaceType attribute the interface is treated as dual, so early-bound calls
''' use vtable slots. The members of IMsRdpClientTransportSettings come first, followed by these in
''' the order declared.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("67341688-D606-4C73-A5D2-2E0489009319")> Public Interface IMsRdpClientTransportSettings2
	Inherits IMsRdpClientTransportSettings
	<System.Runtime.InteropServices.DispId(210)> Property GatewayHostname() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(211)> Property GatewayUsageMethod() As UInteger
	<System.Runtime.InteropServices.DispId(212)> Property GatewayProfileUsageMethod() As UInteger
	<System.Runtime.InteropServices.DispId(213)> Property GatewayCredsSource() As UInteger
	''' <summary>
	''' This DispId (216) sits between 213 and 214. For vtable calls the declaration position, not
	''' the DispId, picks the slot, so the lines must not be sorted by DispId.
	''' </summary>
	<System.Runtime.InteropServices.DispId(216)> Property GatewayUserSelectedCredsSource() As UInteger
	''' <summary>
	''' This is exposed as a raw Integer rather than a Boolean, so callers must compare the value
	''' themselves.
	''' </summary>
	<System.Runtime.InteropServices.DispId(214)> ReadOnly Property GatewayIsSupported() As Integer
	<System.Runtime.InteropServices.DispId(215)> ReadOnly Property GatewayDefaultUsageMethod() As UInteger
	<System.Runtime.InteropServices.DispId(222)> Property GatewayCredSharing() As UInteger
	<System.Runtime.InteropServices.DispId(217)> Property GatewayPreAuthRequirement() As UInteger
	<System.Runtime.InteropServices.DispId(218)> Property GatewayPreAuthServerAddr() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(219)> Property GatewaySupportUrl() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	''' <summary>
	''' This cookie travels as a BSTR string, and its size is set separately through
	''' GatewayEncryptedOtpCookieSize.
	''' </summary>
	<System.Runtime.InteropServices.DispId(220)> Property GatewayEncryptedOtpCookie() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(221)> Property GatewayEncryptedOtpCookieSize() As UInteger
	<System.Runtime.InteropServices.DispId(223)> Property GatewayUsername() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(224)> Property GatewayDomain() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	''' <summary>
	''' The password is write-only: it can be handed to the control but can't be read back through
	''' this interface.
	''' </summary>
	<System.Runtime.InteropServices.DispId(225)> WriteOnly Property GatewayPassword() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End Interface

''' <summary>
''' This is an IUnknown-only interface, so the DispIds below are ignored for binding, and only the
''' declaration order decides which native method each property reaches.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("60C3B9C8-9E92-4F5E-A3E7-604A912093EA")> Public Interface IMsRdpDevice
	<System.Runtime.InteropServices.DispId(222)> ReadOnly Property DeviceInstanceId() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(220)> ReadOnly Property FriendlyName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(221)> ReadOnly Property DeviceDescription() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	''' <summary>
	''' Setting this value changes whether this one device is redirected; the getter reports the
	''' current choice.
	''' </summary>
	<System.Runtime.InteropServices.DispId(223)> Property RedirectionState() As Boolean
End Interface

''' <summary>
''' Devices are obtained from this collection rather than created, and it is also IUnknown-based, so
''' members map to vtable slots in declaration order.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("56540617-D281-488C-8738-6A8FDF64A118")> Public Interface IMsRdpDeviceCollection
	''' <summary>
	''' Like DeviceById below, this has no DispId; for IUnknown binding that has no effect, since
	''' calls go by slot position.
	''' </summary>
	Sub RescanDevices(<System.Runtime.InteropServices.In()> ByVal vboolDynRedir As Boolean)
	''' <summary>
	''' As the Default property, this lets VB code write collection(i). Loop the index with
	''' DeviceCount as the bound; the index is a UInteger, so a negative value can't be passed.
	''' </summary>
	<System.Runtime.InteropServices.DispId(228)> Default ReadOnly Property DeviceByIndex(<System.Runtime.InteropServices.In()> ByVal index As UInteger) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IMsRdpDevice
	''' <summary>
	''' This looks a device up by the same string that IMsRdpDevice.DeviceInstanceId returns.
	''' </summary>
	ReadOnly Property DeviceById(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal devInstanceId As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IMsRdpDevice
	<System.Runtime.InteropServices.DispId(225)> ReadOnly Property DeviceCount() As UInteger
End Interface

''' <summary>
''' This drive counterpart of IMsRdpDevice exposes only a name and a redirection flag.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("D28B5458-F694-47A8-8E61-40356A767E46")> Public Interface IMsRdpDrive
	<System.Runtime.InteropServices.DispId(229)> ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(230)> Property RedirectionState() As Boolean
End Interface

<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("7FF17599-DA2C-4677-AD35-F60C04FE1585")> Public Interface IMsRdpDriveCollection
	''' <summary>
	''' Unlike RescanDevices, this parameter has no In attribute; a by-value Boolean marshals inward
	''' either way.
	''' </summary>
	Sub RescanDrives(ByVal vboolDynRedir As Boolean)
	''' <summary>
	''' This Default indexer pairs with DriveCount in the same way as DeviceByIndex pairs with
	''' DeviceCount.
	''' </summary>
	<System.Runtime.InteropServices.DispId(231)> Default ReadOnly Property DriveByIndex(<System.Runtime.InteropServices.In()> ByVal index As UInteger) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IMsRdpDrive
	<System.Runtime.InteropServices.DispId(233)> ReadOnly Property DriveCount() As UInteger
End Interface

''' <summary>
''' This is a dual interface that extends IMsTscAx_Redist, whose members occupy the earlier vtable
''' slots, so these properties start after them.
''' </summary>
<System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.TypeLibType(CType(&H1040, System.Int16)), System.Runtime.InteropServices.Guid("8C11EFAE-92C3-11D1-BC1E-00C04FA31489")> Public Interface IMsTscAx
	Inherits IMsTscAx_Redist
	<System.Runtime.InteropServices.DispId(1)> Property Server() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(2)> Property Domain() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(3)> Property UserName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(4)> Property DisconnectedText() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(5)> Property ConnectingText() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	''' <summary>
	''' This returns a COM Short rather than a Boolean, so callers compare the numeric value.
	''' </summary>
	<System.Runtime.InteropServices.DispId(6)> ReadOnly Property Connected() As Short
	<System.Runtime.InteropServices.DispId(12)> Property DesktopWidth() As Integer
	<System.Runtime.InteropServices.DispId(13)> Property DesktopHeight() As Integer
	<System.Runtime.InteropServices.DispId(16)> Property StartConnected() As Integer
	<System.Runtime.InteropServices.DispId(17)> ReadOnly Property HorizontalScrollBarVisible() As Integer
	<System.Runtime.InteropServices.DispId(18)> ReadOnly Property VerticalScrollBarVisible() As Integer
	<System.Runtime.InteropServices.DispId(19)> WriteOnly Property FullScreenTitle() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(20)> ReadOnly Property CipherStrength() As Integer
	<System.Runtime.InteropServices.DispId(21)> ReadOnly Property Version() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
	<System.Runtime.InteropServices.DispId(22)> ReadOnly Property SecuredSettingsEnabled() As Integer
	''' <summary>
	''' The settings objects returned here are further COM interfaces on the same control, reached
	''' through these properties rather than constructed.
	''' </summary>
	<System.Runtime.InteropServices.DispId(97)> ReadOnly Property SecuredSettings() As IMsTscSecuredSettings
	<System.Runtime.InteropServices.DispId(98)> ReadOnly Property AdvancedSettings() As IMsTscAdvancedSettings
	<System.Runtime.InteropServices.DispId(99)> ReadOnly Property Debugger() As IMsTscDebug
	''' <summary>
	''' Server, UserName, Domain and the desktop size are properties of this interface, so they are
	''' set through it before Connect is called.
	''' </summary>
	<System.Runtime.InteropServices.DispId(30)> Sub Connect()
	<System.Runtime.InteropServices.DispId(31)> Sub Disconnect()
	''' <summary>
	''' The channel names go in as one BSTR string rather than an array.
	''' </summary>
	<System.Runtime.InteropServices.DispId(33)> Sub CreateVirtualChannels(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal newVal As String)
	''' <summary>
	''' The payload is marshalled as a BSTR, so binary data has to fit in a .NET String on its way
	''' to the named channel.
	''' </summary>
	<System.Runtime.InteropServices.DispId(34)> Sub SendOnVirtualChannel(<System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal chanName As String, <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal ChanData As String)
End Interface
End Namespace
