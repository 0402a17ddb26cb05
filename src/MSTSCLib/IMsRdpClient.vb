' Declares two COM interop interfaces for a client control's connection, virtual-channel and close
' operations, each built on the one before it: IMsRdpClient4 extends IMsRdpClient3, and
' IMsRdpClient5 extends IMsRdpClient4. Each level declares the inherited members again with
' Shadows and the same DispIds. A caller holding the newer interface therefore reaches the same
' dispatch members as before. IMsRdpClient5 also adds GetErrorDescription.
Imports System.Runtime.InteropServices

Imports MSTSCLib

Namespace MSTSCLib

    ''' <summary>
    ''' The Guid must equal the interface ID the COM object accepts in QueryInterface; otherwise
    ''' casting the object to this interface fails at runtime.
    ''' </summary>
    <ComImport(), _
        Guid("095E0738-D97D-488B-B9F6-DD0E8D66C0DE"), _
        TypeLibType(CShort((TypeLibTypeFlags.FNonExtensible Or TypeLibTypeFlags.FDispatchable)))> _
    Public Interface IMsRdpClient4
        Inherits MSTSCLib.IMsRdpClient3
        
        ''' <summary>
        ''' DispIds 30 to 37 here must stay identical to the base interface's, because late-bound
        ''' calls are routed by these numbers rather than by name.
        ''' </summary>
        <DispId(30)> _
        Shadows Sub Connect()
        
        <DispId(31)> _
        Shadows Sub Disconnect()
        
        <DispId(33)> _
        Shadows Sub CreateVirtualChannels( _
                    ByVal newVal As String)
        
        <DispId(34)> _
        Shadows Sub SendOnVirtualChannel( _
                    ByVal chanName As String, _
                    ByVal ChanData As String)
        
        <DispId(35)> _
        Shadows Sub SetVirtualChannelOptions( _
                    ByVal chanName As String, _
                    ByVal chanOptions As Integer)
        
        <DispId(36)> _
        Shadows Function GetVirtualChannelOptions( _
                        ByVal chanName As String) As Integer
        
        <DispId(37)> _
        Shadows Function RequestClose() As MSTSCLib.ControlCloseStatus
        
    End Interface
    
    ''' <summary>
    ''' The order of the members below matches IMsRdpClient4, with the new member at the end, so
    ''' moving a declaration changes which slot a call reaches.
    ''' </summary>
    <ComImport(), _
        Guid("4EB5335B-6429-477D-B922-E06A28ECD8BF"), _
        TypeLibType(CShort((TypeLibTypeFlags.FNonExtensible Or TypeLibTypeFlags.FDispatchable)))> _
    Public Interface IMsRdpClient5
        Inherits MSTSCLib.IMsRdpClient4
        
        <DispId(30)> _
        Shadows Sub Connect()
        
        <DispId(31)> _
        Shadows Sub Disconnect()
        
        <DispId(33)> _
        Shadows Sub CreateVirtualChannels( _
                    ByVal newVal As String)
        
        <DispId(34)> _
        Shadows Sub SendOnVirtualChannel( _
                    ByVal chanName As String, _
                    ByVal ChanData As String)
        
        <DispId(35)> _
        Shadows Sub SetVirtualChannelOptions( _
                    ByVal chanName As String, _
                    ByVal chanOptions As Integer)
        
        <DispId(36)> _
        Shadows Function GetVirtualChannelOptions( _
                        ByVal chanName As String) As Integer
        
        <DispId(37)> _
        Shadows Function RequestClose() As MSTSCLib.ControlCloseStatus
        
        ''' <summary>
        ''' Takes the disconnect reason and the extended reason as unsigned 32-bit codes and returns
        ''' the matching message text from the COM object.
        ''' </summary>
        <DispId(503)> _
        Function GetErrorDescription(ByVal disconnectReason As UInteger, _
                                     ByVal ExtendedDisconnectReason As UInteger) As String
        
    End Interface
    
End Namespace
