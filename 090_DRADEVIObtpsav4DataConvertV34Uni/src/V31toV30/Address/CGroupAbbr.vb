Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
	''' <summary>
	''' CGroupAbbr
	''' </summary>
	''' <remarks></remarks>
	Public Class CGroupAbbr
		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
			' Forwards the whole collection to the v3 group converter, with no local mapping.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
		End Function 'Convert

		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
			' Single-item overload; the v3 converter's result is returned unchanged.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
		End Function 'Convert
	End Class
End Namespace
