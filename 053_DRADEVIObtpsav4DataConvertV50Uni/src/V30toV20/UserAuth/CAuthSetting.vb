' Converts authentication settings and Active Directory domain info from V30 down to V20. Each
' passes through this library's V30-to-V23 converter and then the V23 library's V23-to-V20
' converter.
Namespace V30toV20.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' The V23 step gets Nothing as its destination, so only the final step sees the caller's
		''' dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(intermediate, dest)
		End Function

		''' <summary>
		''' Takes one domain info object and has no destination parameter, and the V20 object from
		''' the final step is returned.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(intermediate)
		End Function

	End Class
End Namespace
