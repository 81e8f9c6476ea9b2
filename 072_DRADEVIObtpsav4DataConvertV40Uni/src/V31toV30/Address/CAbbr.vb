Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
	''' <summary>
	''' Abbr
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr
		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			' Forwards to the v3 converter.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
		End Function 'CreateCollection

		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' The count and any change to destList come from the v3 converter; intStartIndex is
            ' passed on as given.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
		End Function

		''' <summary>
		''' コンバート処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' Runs the v3 item mapping.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
		End Function 'ConvertItem

		''' <summary>
		''' コンバート処理
		''' </summary>
		Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			' Forwards to the v3 converter.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.Convert(sourceList)
		End Function 'Convert

	End Class
End Namespace
