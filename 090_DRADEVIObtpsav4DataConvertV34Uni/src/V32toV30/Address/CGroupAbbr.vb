' Converts group abbreviation data from V32 to V30, either as a whole collection or as a single
' entry, by passing it through the V31 form. A V32 to V31 converter handles the structure and a
' V31 to V30 converter handles the data. Nothing is kept between calls.
Namespace V32toV30.Address
	'/////////////////////////////////////////////////////////////////////////////////
	' CGroupAbbr
	'/////////////////////////////////////////////////////////////////////////////////
	Public Class CGroupAbbr
		'項目変換
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

			Dim destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
			Dim retDestList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

			destList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection()

			'構造の変換
			destList = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)

			'データの変換
			retDestList = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)

			' The V30 collection is returned exactly as the second converter built it, with no
			' further changes here.
			Return retDestList

		End Function

		'項目変換
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
			Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
			Dim retDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

			'構造の変換
			destV31 = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)

			'データの変換
			retDest = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destV31)

			Return retDest
		End Function


	End Class
End Namespace
