Namespace AxMSTSCLib
Partial Public Class AxMsRdpClient2a
    ''' <summary>
    ''' The control's interface, set by AttachInterfaces; the sink and its connection point, set by
    ''' CreateSink.
    ''' </summary>
    Private ocx As MSTSCLib.IMsRdpClient2
    Private eventMulticaster As AxMsRdpClient2aEventMulticaster
    Private cookie As System.Windows.Forms.AxHost.ConnectionPointCookie

    Public Sub New()
        MyBase.New("971127bb-259f-48c2-bd75-5f97a3331551")
    End Sub
End Class
End Namespace
