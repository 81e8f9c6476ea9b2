Imports DRADEVIO.bt.psa.v2
Imports DBv20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DBv23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DBv30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DBv30Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DBv20Device.UserAuth.CAuthSetting) As DBv20Device.UserAuth.CAuthSetting
            Dim dest23 As DBv23Device.UserAuth.CAuthSetting
            ' Nothing tells the first step to create the v2.3 setting. The caller's ByRef dest is
            ' forwarded only to the v2.3-to-v2.0 step, whose result is returned.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(dest23, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DBv30Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DBv20Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest23 As DBv23Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although it takes no destination, ConvertList follows the same path, converting v3.0
            ' domain info to v2.3 and then to v2.0.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(dest23)
        End Function

    End Class
End Namespace
