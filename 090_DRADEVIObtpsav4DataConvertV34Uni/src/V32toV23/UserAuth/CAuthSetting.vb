' Converts user-authentication settings and Active Directory domain info from V32 data objects to
' V23 ones by chaining two existing converters: V32 to V30 first, then V30 to V23. Each method
' keeps no state. It passes its input to the first hop, feeds that result to the second, and casts
' the Object the second hop returns back to the V23 type.
Namespace V32toV23.UserAuth
	'----------------------------------------------------------------------
	' クラス名	: CAuthSetting
	'----------------------------------------------------------------------
	Public Class CAuthSetting

		'----------------------------------------------------------------------
		' メソッド名	: ConvertItem()
		'----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

			' Nothing is passed as the intermediate destination, so only the caller's dest is
			' handed on, to the second hop.
			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(sourceV30, dest)

			' A Nothing result comes back as Nothing. If the second hop returns an object of
			' another type, CType throws InvalidCastException.
			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting)

		End Function

		'----------------------------------------------------------------------
		' メソッド名	: ConvertList()
		'----------------------------------------------------------------------
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim tmpObj As Object
			Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			sourceV30 = v4.DataConvertV34.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)

			tmpObj = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(sourceV30)

			Return CType(tmpObj, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)

		End Function

	End Class
End Namespace
