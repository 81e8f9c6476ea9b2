' Maps a v20 edit flag to the v40 edit-flag enum; the result does not depend on the argument
' passed in.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V2Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports v2Common = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports V2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports v4Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports V4UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity

Namespace V20toV40.Common
	Public Class CCommon

		''' <summary>
		''' Convert EditFlag (v20 -> v40)
		''' </summary>
		Overloads Public Shared Function GetEditFlag(objEditFlag As v2Common.CEnumDefine.EEditFlag) As v4Common.CEnumDefine.EEditFlag
			' Assigning Nothing to an enum result yields that enum's default value, so every input
			' value gives the same result.
			GetEditFlag = Nothing
		End Function

	End Class
End Namespace
