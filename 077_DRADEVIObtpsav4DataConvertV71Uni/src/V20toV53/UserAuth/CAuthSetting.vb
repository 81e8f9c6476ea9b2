' Converts v2 user-authentication settings and Active Directory domain info into their V53 form by
' chaining three stage converters: V20toV23, then V23toV30, then V30toV53. The innermost call runs
' first. The intermediate stages receive Nothing as destination and build their own objects, and
' only the last stage gets the caller's dest.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV53.UserAuth

Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                       ByVal IsMonochrome As Boolean _
                                       ) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

        ' IsMonochrome reaches only the final V30toV53 stage; the two earlier stages never see it.
        Return V30toV53.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)

    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return V30toV53.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
