' Stand-in for WMI (System.Management), a Windows service that Mono does not implement. It holds only
' the members that b/LicenseChecker.GetBoardSerial calls. The class path and property name reach it
' hidden, so it cannot choose by name: it has one instance, this machine's board, whose property value
' is this machine's name, read when asked.
Namespace System.Management
    Public Class ManagementClass
        Public Sub New(ByVal path As String)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection()
        End Function
    End Class

    Public Class ManagementObjectCollection
        Public Function GetEnumerator() As IEnumerator(Of ManagementObject)
            Return CType({New ManagementObject()}, IEnumerable(Of ManagementObject)).GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Public ReadOnly Property Properties(ByVal name As String) As PropertyData
            Get
                Return New PropertyData()
            End Get
        End Property
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object
            Get
                Return Environment.MachineName
            End Get
        End Property
    End Class
End Namespace
