' Converts V53 address abbreviation data to the V23 model in two hops: the V4 V53-to-V30 converter
' builds a V30 object, and the V3 V30-to-V23 converter turns that into the V23 result.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V53toV23.Address
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
			Dim v30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV61.UnityToUnity.V53ToV30.Address.CAbbr.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30)
		End Function


		''' <summary>
		''' The whole source list is first converted into a fresh V30 collection; only the
		''' V30-to-V23 step moves items into destList from intStartIndex and supplies the returned
		''' Integer.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim v30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV61.UnityToUnity.V53ToV30.Address.CAbbr.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v30, destList, intStartIndex)
		End Function


		Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
			Dim v30 As v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV61.UnityToUnity.V53ToV30.Address.CAbbr.ConvertItem(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30, dest)
		End Function
	End Class
End Namespace
