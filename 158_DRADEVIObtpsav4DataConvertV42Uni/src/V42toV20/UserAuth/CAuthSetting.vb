' Converts user-authentication settings and Active Directory domain info from V4.2 to V2.0. It
' does no field copying of its own and pushes each value through the V4.2-to-V3.0, V3.0-to-V2.3
' and V2.3-to-V2.0 converters in that order.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V42toV20.UserAuth
Public Class CAuthSetting

#Region " CAuthSetting "

    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV2.Device.UserAuth.CAuthSetting) As DataObjectV2.Device.UserAuth.CAuthSetting

        With source

            ' The two intermediate stages get Nothing as their destination. Only the last stage
            ' receives the caller's ByRef dest, so the V2.0 result holds only what survives in the
            ' V2.3 object.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(sourceV23, dest)

        End With

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info follows the same three-stage chain, with no destination argument at any
        ' stage.
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CAuthSetting.ConvertList(source))

        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destV23)
    End Function

#End Region

End Class

End Namespace
