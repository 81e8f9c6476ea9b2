' Converts user authentication settings and Active Directory domain info from 3.2 to 2.0 by
' chaining the 3.2→3.0, 3.0→2.3 and 2.3→2.0 converters.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V32toV20.UserAuth
	Public Class CAuthSetting

		Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' Both intermediate steps get Nothing as their destination, so only the final 2.3→2.0
            ' call receives the caller's dest, which ByRef lets it fill or replace.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CAuthSetting = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tempSource, dest)
		End Function

		Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The domain info takes the same three steps, innermost first, with no destination
            ' object involved.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)))

		End Function

	End Class
End Namespace
