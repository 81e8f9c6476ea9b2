' Converts user-authentication settings from the V32 data model down to V20 by chaining three
' single-step converters: V32 to V30, V30 to V23, then V23 to V20.
Imports DRADEVIO.bt.psa.v2
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV20.UserAuth
    Public Class CAuthSetting
        ' CAuthSetting
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
                        ByRef dest As DataObject.Device.UserAuth.CAuthSetting _
                       ) As DataObject.Device.UserAuth.CAuthSetting

            ' The innermost call runs first. Each intermediate stage gets Nothing as its
            ' destination, so only the caller's dest reaches the final V23-to-V20 step, whose
            ' result is returned.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
            V30toV23.UserAuth.CAuthSetting.ConvertItem( _
            V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)

        End Function
        ' CActiveDirectoryDomainInfo
        Public Shared Function ConvertList( _
                        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                       ) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V32toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function
 
    End Class

End Namespace
