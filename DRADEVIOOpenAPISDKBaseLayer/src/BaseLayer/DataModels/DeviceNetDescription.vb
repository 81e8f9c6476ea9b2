Namespace BaseLayer.DataModels

    ''' <summary>
    ''' A device on the network. DevReqManager matches a report to its handler by IPAddress.
    ''' </summary>
    Public Class DeviceNetDescription
        Public IPAddress As String
        Public HostAddress As String
        Public MacAddress As String
        Public ModelName As String
        Public SysName As String
        Public SysObjectId As String
        Public FWVersion As String
        Public ErrMesResourceNo As String
    End Class

End Namespace
