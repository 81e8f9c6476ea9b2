Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' Administrator password of a device, and whether the device list keeps it.
    ''' </summary>
    Public Class CAdminInfo

        Public Property SavePassword As Boolean = False
        Public Property Password As String = ""

        Public Function Copy() As CAdminInfo
            Return CType(Me.MemberwiseClone(), CAdminInfo)
        End Function

    End Class

    ''' <summary>
    ''' OpenAPI connection settings of a device.
    ''' </summary>
    Public Class COpenApiInfo

        Public Property IsConnected As Boolean = False
        Public Property Port As Integer = 50001
        Public Property SslPort As Integer = 50003
        Public Property OpenApiUserName As String = ""
        Public Property OpenApiPassword As String = ""
        Public Property SaveOpenApiUserPassword As Boolean = False
        Public Property SSLOn As Boolean = False
        ''' <summary>
        ''' Set once the user has accepted the device's SSL certificate.
        ''' </summary>
        Public Property ConfirmedSsl As Boolean = False
        Public Property KMNetHttpdOpenAPiUri As String = ""
        Public Property KMNetHttpdOpenAPiSslUri As String = ""
        ''' <summary>
        ''' OpenAPI versions the device supports, separated by ";" (e.g. "2;3;4").
        ''' </summary>
        Public Property OpenApiVersionList As String = ""

        Public Function Copy() As COpenApiInfo
            Return CType(Me.MemberwiseClone(), COpenApiInfo)
        End Function

    End Class

    ''' <summary>
    ''' A restore of the device's authentication data that was left unfinished: FileName is the
    ''' backup to write back the next time the device is opened.
    ''' </summary>
    Public Class CSuperRestoreInfo

        Public Property Enable As Boolean = False
        Public Property FileName As String = ""

        Public Function Copy() As CSuperRestoreInfo
            Return CType(Me.MemberwiseClone(), CSuperRestoreInfo)
        End Function

    End Class

End Namespace
