' Converts user-authentication settings and Active Directory domain information from v20 to v40.
' Both methods pass the data through the v23 and v30 models in turn, each time giving the
' converter a fresh Nothing target and carrying forward its return value. Only the last step
' receives the caller's ByRef dest, and no state is shared between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V20Convert = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V23Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V30Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V20toV40.UserAuth

	Public Class CAuthSetting

		''' <summary>
		''' Convert item (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertItem(source As v2UserAuth.CAuthSetting, _
		                                             ByRef dest As V40.CAuthSetting) As V40.CAuthSetting

			' v20->v23
			Dim objV23 As V23.CAuthSetting = Nothing
			' The returned v23 object, not the objV23 placeholder, is what the v23->v30 step
			' consumes.
			Dim contV23 As V23.CAuthSetting = V20Convert.UserAuth.CAuthSetting.ConvertItem(source, objV23)

			' v23->v30
			Dim objV30 As V30.CAuthSetting = Nothing
			' The v30 intermediate is built from scratch, so nothing in the caller's dest
			' influences the earlier steps.
			Dim contV30 As V30.CAuthSetting = V23Convert.UserAuth.CAuthSetting.ConvertItem(contV23, objV30)

			' v30->v40
			Return V30Convert.UserAuth.CAuthSetting.ConvertItem(contV30, dest)

		End Function

		''' <summary>
		''' Convert list (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertList(source As v2UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		                                             ByRef dest As V40.Parameter.CActiveDirectoryDomainInfo) As V40.Parameter.CActiveDirectoryDomainInfo

			' v20->v23
			Dim objV23 As V23.Parameter.CActiveDirectoryDomainInfo = Nothing
			' ConvertList takes and returns one CActiveDirectoryDomainInfo object, run through the
			' same three steps as ConvertItem.
			Dim contV23 As V23.Parameter.CActiveDirectoryDomainInfo = V20Convert.UserAuth.CAuthSetting.ConvertList(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.CActiveDirectoryDomainInfo = Nothing
			Dim contV30 As V30.Parameter.CActiveDirectoryDomainInfo = V23Convert.UserAuth.CAuthSetting.ConvertList(contV23, objV30)

			' v30->v40
			Return V30Convert.UserAuth.CAuthSetting.ConvertList(contV30, dest)

		End Function
	End Class
End Namespace
