' Converts V20 authentication settings and Active Directory domain info to V511s by running each
' through the V20-to-V23, V23-to-V30 and V30-to-V511s converters in turn.
Namespace V20toV511s.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV511s.Device.UserAuth.CAuthSetting) As V4.DataObjectV511s.Device.UserAuth.CAuthSetting
            Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' The intermediate steps receive Nothing as their destination; the caller's dest goes
            ' only to the last step, whose result is returned.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, obj0), obj1), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' ConvertList converts a single domain info object rather than a collection, using the
            ' same chain and destination handling as ConvertItem.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, obj0), obj1), dest)
        End Function

    End Class
End Namespace
