' Converts program key data from V32 to V30 in two steps through V31. The V32 to V31 converter
' handles the structure first, then the V31 to V30 converter handles the data. The collection
' overload and the single-key overload follow the same path and keep no state.
Namespace V32toV30.Address
	'/////////////////////////////////////////////////////////////////////////////////
	' CProgramKey
	'/////////////////////////////////////////////////////////////////////////////////
	Public Class CProgramKey
		'項目変換
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

			Dim destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
			Dim retDestList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

			destList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection()

			'構造の変換
			destList = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CProgramKey.Convert(sourceList)

			'データの変換
			retDestList = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)

			' Overload resolution picks this version for a collection and the other one for a
			' single CProgramKey, based on the argument's declared type.
			Return retDestList
		End Function

		'項目変換
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
			Dim retDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

			'構造の変換
			destV31 = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CProgramKey.Convert(source)

			'データの変換
			retDest = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destV31)

			Return retDest
		End Function
	End Class
End Namespace
