' Converts program keys, singly or as a list, from the V612 model to the V30 model by passing
' through the V31 model: V612 to V31, then V31 to V30. Each overload only chains the two matching
' V31 converters.
Namespace V612toV30.Address
	Public Class CProgramKey
		''' <summary>
		''' プログラムキーリストを複製する.
		''' </summary>
		''' <param name="sourceList">複製元プログラムキーリスト</param>
		''' <returns>複製したプログラムキーリスト</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
			' The new collection from the previous line is replaced by the V612-to-V31 result.
			destList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CProgramKey.Convert(sourceList)
			' The V31 list is converted to the V30 list that is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)
		End Function

		''' <summary>
		''' １件分のプログラムキーを複製する
		''' </summary>
		''' <param name="source">変換対象のプログラムキー</param>
		''' <returns>複製したプログラムキー</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
			' First stage V612 to V31; the next line converts the result to V30.
			dest = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CProgramKey.Convert(source)
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest)
		End Function
	End Class
End Namespace
