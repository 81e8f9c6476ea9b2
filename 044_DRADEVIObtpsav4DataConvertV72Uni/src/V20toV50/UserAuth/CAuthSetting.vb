' Converts user-authentication settings and Active Directory domain info from the v2 model to the
' V50 model by chaining three converters: V20toV23, V23toV30 and V30toV50. In each method the
' innermost call runs first, and each step's returned object is the next step's input. The
' caller's dest reaches only the V30toV50 step, whose result is returned.
Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' Both intermediates begin as Nothing, and each is handed to one of the first two
            ' steps. The code never reads them afterwards, so the chain depends only on the
            ' returned objects.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objV23), objV30), dest)

            Return objAuthSetting
        End Function
        ''' <summary>
        ''' This has the same three-step shape as ConvertItem, applied to the domain information
        ''' through each stage's ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objBranchDomain As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objV23), objV30), dest)

            Return objBranchDomain
        End Function
    End Class
End Namespace
