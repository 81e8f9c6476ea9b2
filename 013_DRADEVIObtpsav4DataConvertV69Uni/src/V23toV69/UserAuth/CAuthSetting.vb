Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV69.UserAuth
    Public Class CAuthSetting

#Region " ConvertItem "
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV69.Device.UserAuth.CAuthSetting
            ' IsMonochrom is not given to the first stage; only the 3.0-to-6.9 step receives it.
            Dim DestinationV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CAuthSetting.ConvertItem(DestinationV30, dest, IsMonochrom)
        End Function
#End Region

#Region " Convert Parameter "
        ''' <summary>
        ''' Despite its name, this converts one domain info object, with the caller's ByRef dest
        ''' passed to the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CAuthSetting.ConvertList(v30Source, dest)


        End Function
#End Region


    End Class
End Namespace
