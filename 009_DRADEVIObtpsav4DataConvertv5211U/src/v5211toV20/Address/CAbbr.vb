' Converts abbreviated-address entries from the v5211 model to the v2.0 model by chaining three
' converters: v5211toV30, then V30toV23, then V23toV20. Each method rebuilds the v23 intermediate
' on every call and keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity


Namespace v5211toV20.Address
    Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(v5211toV30.Address.CAbbr.CreateCollection(sourceList))
			Return V23toV20.Address.CAbbr.CreateCollection(tmpList)
		End Function

		''' <summary>
		''' The whole source list becomes a v23 collection first. Only the final step receives
		''' destList and intStartIndex, and its integer result is returned unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(v5211toV30.Address.CAbbr.CreateCollection(sourceList))
			' chuyen du lieu theo cau truc cua ban
			Return V23toV20.Address.CAbbr.MoveCollection(tmpList, destList, intStartIndex)
		End Function
		''' <summary>
		''' The two earlier steps get Nothing as destination, so only the last step sees dest.
		''' Because dest is ByRef, any object that step assigns reaches the caller.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem( _
            v5211toV30.Address.CAbbr.ConvertItem(source, Nothing), _
                Nothing)
			' chuyen doi du lieu theo cau truc cua ban
			Return V23toV20.Address.CAbbr.ConvertItem(tmpItem, dest)
		End Function

	End Class
End Namespace
