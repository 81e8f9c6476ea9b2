' Converts V322 user-auth settings and Active Directory domain info to V23 in two hops. Each
' method first converts the V322 object to V40, then hands that V40 result to the V40-to-V23
' converter, so the V23 output depends on both conversions.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V322toV23.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting
            ' The first hop gets Nothing as its destination, so the caller never supplies the V40
            ' object. Only dest is passed on, to the second hop.
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertItem( _
                    DataConvertV345.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
                    dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DataConvertV345.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertList( _
                    DataConvertV345.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
