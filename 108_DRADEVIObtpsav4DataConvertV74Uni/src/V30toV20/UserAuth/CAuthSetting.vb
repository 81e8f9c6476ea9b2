' Converts authentication settings from V30 to V20 through the V23 model. The caller's destination
' is passed only to the V23-to-V20 stage.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.UserAuth
	Public Class CAuthSetting

#Region "Method"

		Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CAuthSetting, ByRef dest As V20.Device.UserAuth.CAuthSetting) As V20.Device.UserAuth.CAuthSetting
			Return V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Despite its name, this converts a single domain-info object. It uses the same two stages
		''' and takes no destination.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(source))
		End Function
#End Region
	End Class

End Namespace
