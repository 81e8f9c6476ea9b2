' Upgrades user authentication settings and Active Directory domain info from v2.0 to v3.2 by
' nesting the three step converters through v2.3 and v3.0.
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' v2.0 item class convert into v3.2 item class.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2Device.UserAuth.CAuthSetting, _
                                            ByRef dest As v3_2.UserAuth.CAuthSetting) As v3_2.UserAuth.CAuthSetting
            ' Stages run inside out, with Nothing given as the destination to the v2.3 and v3.0
            ' stages. The caller's dest is passed on only to the v3.0-to-v3.2 stage.
            Return V30toV32.UserAuth.CAuthSetting.ConvertItem( _
                V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Convert domain information of active directory list from Unity data object v2.0 to v3.2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As v3_2.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3_2.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info follows the same pattern: Nothing for the two intermediate stages and
            ' the caller's dest for the last.
            Return V30toV32.UserAuth.CAuthSetting.ConvertList( _
                V23toV30.UserAuth.CAuthSetting.ConvertList( _
                    V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
