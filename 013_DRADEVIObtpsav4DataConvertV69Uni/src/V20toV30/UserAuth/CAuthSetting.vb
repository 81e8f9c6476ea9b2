' Converts v2.0 user-authentication settings and Active Directory domain info to v3.0 in two hops,
' with no state of its own. First the V20toV23 converter turns the source into a v2.3 object and
' is given Nothing as destination. That intermediate then goes, with the caller's dest, to the
' V23toV30 converter under bt.psa.v4.DataConvertV69, and its return value is passed back.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV30.UserAuth
    Public Class CAuthSetting

        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' dest is ByRef in this method and is passed on directly, so the caller's own variable
            ' is what the second hop receives.
            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objV23, dest)

        End Function

        Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objV23, dest)

        End Function

    End Class

End Namespace
