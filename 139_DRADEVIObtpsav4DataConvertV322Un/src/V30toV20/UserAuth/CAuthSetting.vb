Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' V30-to-V20 authentication setting conversions, forwarded to v3.DataConvertV30.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' V30 AuthSeting To V20 AuthSetting
        ''' </summary>
        ''' <param name="source">V30 AuthSeting</param>
        ''' <param name="dest">V20 AuthSeting</param>
        ''' <returns>V20 AuthSeting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) _
                                As v2.DataObject.Device.UserAuth.CAuthSetting

            ' dest is ByRef and passed on, so the delegated converter can replace the caller's
            ' variable.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function
        ''' <summary>
        ''' V30 AuthSeting To V20 AuthSetting
        ''' </summary>
        ''' <param name="source">V30 Domain Info</param>
        ''' <returns>V20 AuthSeting Domain Info</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Unlike the V23-to-V40 ConvertList, this one takes no dest. The domain info is
            ' returned only as the function result.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class
End Namespace
