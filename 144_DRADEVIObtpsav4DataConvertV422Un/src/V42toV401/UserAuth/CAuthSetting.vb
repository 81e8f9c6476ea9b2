Namespace V42toV401.UserAuth
    ''' <summary>
    ''' Each method forwards unchanged to the same-named class under DataConvertV42. The full
    ''' qualification keeps the call from binding to this class itself and recursing.
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Domain Information
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes and returns a single domain-info object, not a list, despite the method name.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
