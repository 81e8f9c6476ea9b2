Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
	''' <summary>
	''' ProgramKey
	''' </summary>
	''' <remarks></remarks>
	Public Class CProgramKey
		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
			' Delegates to the v3 V31toV30 program key converter, so this v4 namespace offers the
			' same conversion without its own mapping.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
		End Function 'Convert

		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			' Single-item overload; forwards to the v3 converter with no extra handling here.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
		End Function 'Convert
	End Class

End Namespace
