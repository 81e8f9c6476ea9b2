' Converts V2 user-authentication settings and Active Directory domain info into their V53 form.
' Each value passes through three stage converters in turn: V20 to V23, then V23 to V30, then V30
' to V53.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV53.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CAuthSetting, _
                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' Only the final stage receives the caller's dest and the monochrome flag. The two
            ' earlier stages are given Nothing as their destination.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(V30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                    ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' Uses the same three-stage chain as ConvertItem but takes no monochrome flag. The
            ' ByRef dest reaches only the V30-to-V53 stage.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(V30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
