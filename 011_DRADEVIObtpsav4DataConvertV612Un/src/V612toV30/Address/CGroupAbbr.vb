' Converts group settings, singly or as a list, from the V612 model to the V30 model in two steps
' through the V31 model: V612 to V31, then V31 to V30. Both overloads only delegate to the
' matching V31 converters and hold no state.
Namespace V612toV30.Address
	''' <summary>グループ設定変換クラス</summary>
	Public Class CGroupAbbr

		''' <summary>
		''' グループ設定リストを複製する.
		''' </summary>
		''' <param name="sourceList">複製元グループ設定リスト</param>
		''' <returns>複製したグループ設定リスト</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
			' The collection created on the previous line is replaced here by the V612-to-V31
			' result.
			destList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CGroupAbbr.Convert(sourceList)
			' The V31 list is converted to the V30 list that is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)

		End Function

		''' <summary>
		''' １件分のグループ設定を複製する
		''' </summary>
		''' <param name="source">変換対象のグループ設定</param>
		''' <returns>複製したグループ設定</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
			Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
			' V612 to V31 first; the next line takes that result on to V30.
			dest = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CGroupAbbr.Convert(source)
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dest)
		End Function
	End Class
End Namespace
