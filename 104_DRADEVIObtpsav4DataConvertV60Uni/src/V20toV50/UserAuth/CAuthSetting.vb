' Converts v2.0 user-authentication settings and Active Directory domain info to v5.0 in three
' hops: V20toV23, V23toV30, then the fully qualified V30toV50 converter in DataConvertV60. The
' v2.3 and v3.0 objects are locals that start as Nothing. Only the last hop gets the caller's
' dest.
Namespace V20toV50.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

        Dim userauthsetting23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim userauthsetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' The V20toV23 result is passed directly to V23toV30, and userauthsetting takes the v3.0
        ' object from that step's return value.
        userauthsetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, userauthsetting23), userauthsetting)
        Return DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(userauthsetting, dest)

    End Function

    ''' <summary>
    ''' Converts one CActiveDirectoryDomainInfo object, not a collection, with the same three hops
    ''' and the same placement of dest.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim userauthsetting23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim userauthsetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        ' Both intermediate steps receive a Nothing destination, so their return values are what
        ' carry the data onward.
        userauthsetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, userauthsetting23), userauthsetting)
        Return DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(userauthsetting, dest)

    End Function

End Class
End Namespace
