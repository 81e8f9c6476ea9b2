' Converts version 2.0 authentication settings and Active Directory domain info to version 6.1.3.
' It chains the 2.0 to 2.3, 2.3 to 3.0 and 3.0 to 6.1.3 converters, passing Nothing as the
' destination for the middle steps.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613.UserAuth
	Public Class CAuthSetting

		Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CAuthSetting
            ' IsMonochrome is passed only to the last step, so the 2.3 and 3.0 intermediates are
            ' built without it.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CAuthSetting.ConvertItem(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
		End Function

        Public Shared Function ConvertList(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, this takes and returns a single domain info object rather than a
            ' collection. The caller's dest is used only in the final step.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CAuthSetting.ConvertList(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
