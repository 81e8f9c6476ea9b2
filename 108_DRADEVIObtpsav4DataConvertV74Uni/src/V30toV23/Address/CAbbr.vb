' Passes abbreviation conversion from V30 to V23 straight through to the same-named class in the
' v3 converter library, with the same arguments. It is the first stage that the V30toV20 CAbbr
' converter calls.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V30toV23.Address
	Public Class CAbbr

#Region "Method"

		Public Shared Function CreateCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection) As V23.Device.Address.CAbbrCollection
			Return V3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As V30.Device.Address.CAbbrCollection, ByRef destList As V23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Return V3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
		End Function

		''' <summary>
		''' dest is forwarded ByRef, so an object the library assigns reaches the caller.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V30.Device.Address.CAbbr, ByRef dest As V23.Device.Address.CAbbr) As V23.Device.Address.CAbbr
			Return V3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)
		End Function
#End Region
	End Class
End Namespace
