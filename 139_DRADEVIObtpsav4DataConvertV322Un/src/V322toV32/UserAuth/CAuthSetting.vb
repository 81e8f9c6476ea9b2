' Converts V3.2.2 authentication settings and their Active Directory domain information to V3.2.
' Each method chains the same-named V322toV40 and V40toV32 CAuthSetting methods, with no state
' kept.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV32.UserAuth
    ''' <summary>
    ''' V3.2.2 data reaches V3.2 through V4.0: the V322toV40 step, then the V40toV32 step of DataConvertV40.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            ' The first call gets Nothing as its destination, so dest takes part only in the
            ' second call, which receives it ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList( ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' One domain-info object goes in and one comes out, passing through a V4.0 domain-info
            ' object in between.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
