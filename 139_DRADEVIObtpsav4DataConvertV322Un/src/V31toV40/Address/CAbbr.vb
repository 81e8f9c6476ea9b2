Namespace V31toV40.Address
	''' <summary>
	''' Forwards address book conversion to the V40 converter. Nothing here checks, copies or
	''' catches, so null input and exceptions are handled by that converter.
	''' </summary>
	Public Class CAbbr

		''' <summary>
		''' [Method]Create collection
		''' </summary>
		''' <param name="sourceList">Collection data</param>
		''' <returns>Collection</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v4.DataObjectV40.Device.Address.CAbbrCollection
			' The call is fully qualified because this class is also named CAbbr. An unqualified
			' call would resolve to this class and recurse.
			Dim destCollection As v4.DataObjectV40.Device.Address.CAbbrCollection = v4.DataConvertV40.UnityToUnity.V31toV40.Address.CAbbr.CreateCollection(sourceList)

			Return destCollection
		End Function

		''' <summary>
		''' [Method]Copy collection
		''' </summary>
		''' <param name="sourceList">source collection</param>
		''' <param name="destList">destination collection</param>
		''' <param name="intStartIndex">start index</param>
		''' <returns>total number of copied data</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
		ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, _
		ByRef destList As v4.DataObjectV40.Device.Address.CAbbrCollection, _
		ByVal intStartIndex As Integer) As Integer

			' intStartIndex and the returned count pass through unchanged.
			Dim count As Integer = v4.DataConvertV40.UnityToUnity.V31toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
			Return count
		End Function

		''' <summary>
		''' [Method]Convert V31 item data to V40 item
		''' </summary>
		''' <param name="source">V31 Item</param>
		''' <param name="dest">V40 Item</param>
		''' <returns>Item</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem( _
		ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v4.DataObjectV40.Device.Address.CAbbr) As v4.DataObjectV40.Device.Address.CAbbr

			' dest is ByRef, so if the target converter assigns a new object, the caller's
			' variable is replaced too.
			Dim item As v4.DataObjectV40.Device.Address.CAbbr = v4.DataConvertV40.UnityToUnity.V31toV40.Address.CAbbr.ConvertItem(source, dest)

			Return item

		End Function

	End Class

End Namespace
