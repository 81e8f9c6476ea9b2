' Converts V71 abbreviation address entries to V23 in two steps: the V71toV30 converters first,
' then the V30toV23 converters on their result.
Namespace V71toV23.Address
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV71.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V71toV30.Address.CAbbr.CreateCollection(sourceList))
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV71.Device.Address.CAbbrCollection _
												, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection _
												, ByVal intStartIndex As Integer) As Integer
			' The whole source list is converted to V30 first, and the V30toV23 MoveCollection
			' then picks the slots and returns the count.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V71toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.Address.CAbbr _
											, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
			' Nothing is passed for the intermediate, so each call builds a new V30 object; dest
			' is forwarded unchanged.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V71toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function

	End Class
End Namespace
