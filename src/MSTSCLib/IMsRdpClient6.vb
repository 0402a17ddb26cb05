' Declares the next interface level, IMsRdpClient6, on top of IMsRdpClient5. It declares every
' inherited member again in the same order with the same DispIds. Here it uses Overloads with
' identical signatures where the earlier file uses Shadows.
Imports System.Runtime.InteropServices
Imports MSTSCLib

Namespace MSTSCLib

    ''' <summary>
    ''' The type-library flags are combined and cast to TypeLibTypeFlags, where the earlier file
    ''' casts to Short, so both files describe a non-extensible dispatchable interface.
    ''' </summary>
    <System.Runtime.InteropServices.ComImportAttribute()> _
    <System.Runtime.InteropServices.TypeLibTypeAttribute(CType((System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible Or System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable), System.Runtime.InteropServices.TypeLibTypeFlags))> _
    <System.Runtime.InteropServices.GuidAttribute("D43B7D80-8517-4B6D-9EAC-96AD6800D7F2")> _
    Public Interface IMsRdpClient6
        Inherits MSTSCLib.IMsRdpClient5

        ''' <summary>
        ''' Each DispId from 30 through 37 repeats the value used by IMsRdpClient5 for the member of
        ''' the same name.
        ''' </summary>
        <System.Runtime.InteropServices.DispIdAttribute(30)> _
        Overloads Sub Connect()

        <System.Runtime.InteropServices.DispIdAttribute(31)> _
        Overloads Sub Disconnect()

        <System.Runtime.InteropServices.DispIdAttribute(33)> _
        Overloads Sub CreateVirtualChannels(ByVal newVal As String)

        <System.Runtime.InteropServices.DispIdAttribute(34)> _
        Overloads Sub SendOnVirtualChannel(ByVal chanName As String, ByVal ChanData As String)

        <System.Runtime.InteropServices.DispIdAttribute(35)> _
        Overloads Sub SetVirtualChannelOptions(ByVal chanName As String, ByVal chanOptions As Integer)

        <System.Runtime.InteropServices.DispIdAttribute(36)> _
        Overloads Function GetVirtualChannelOptions(ByVal chanName As String) As Integer

        <System.Runtime.InteropServices.DispIdAttribute(37)> _
        Overloads Function RequestClose() As MSTSCLib.ControlCloseStatus

        ''' <summary>
        ''' DispId 503 repeats the value IMsRdpClient5 assigned when it introduced this member.
        ''' </summary>
        <System.Runtime.InteropServices.DispIdAttribute(503)> _
        Overloads Function GetErrorDescription(ByVal disconnectReason As UInteger, ByVal ExtendedDisconnectReason As UInteger) As String

    End Interface
End Namespace
