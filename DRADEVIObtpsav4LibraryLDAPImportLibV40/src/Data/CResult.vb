Namespace Data
    ''' <summary>How the import ended and what it brought.</summary>
    Public Class CResult
        Public Property Status() As Constant.Fixed.EStatus
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
        Public Property DeviceData() As New Info.CDeviceData
        ''' <summary>The directory server the records came from; empty where the wizard does not say.</summary>
        Public Property ServerAddress() As String = ""
    End Class
End Namespace
