' Maps a V31 edit flag to the V30 enum by delegating to the v3 DataConvertV31 library's
' GetEditFlag. The mapping itself lives in the library; this method adds nothing to it.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Common

	Public Class CCommon
		''' <summary>
		''' EditFlagの変換
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
		End Function 'GetEditFlag
	End Class

End Namespace
