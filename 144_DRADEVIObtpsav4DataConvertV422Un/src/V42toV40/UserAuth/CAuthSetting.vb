Namespace V42toV40.UserAuth
    ''' <summary>
    ''' Both methods forward to DataConvertV42's CAuthSetting. The full qualification keeps the call
    ''' from binding to this class and recursing.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting

            Return DataConvertV42.UnityToUnity.V42toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' A Class to Pack Domain Information
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Takes and returns a single domain-info object, not a list, despite the method name.
            Return DataConvertV42.UnityToUnity.V42toV40.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class
End Namespace
