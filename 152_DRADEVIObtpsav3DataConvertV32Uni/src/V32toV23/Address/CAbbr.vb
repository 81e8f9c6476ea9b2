' Converts address abbreviation data from the 3.2 model to 2.3, stopping at 2.3 rather than 2.0.
' Each method first runs the 3.2→3.0 converter and then the matching 3.0→2.3 one.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Namespace V32toV23.Address
	Public Class CAbbr

		Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim tempSource As DataObjectV30.Device.Address.CAbbrCollection = UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)

			Return UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(tempSource)
		End Function

		''' <summary>
		''' The list is converted to 3.0 in full before the 3.0→2.3 MoveCollection copies it into
		''' destList starting at intStartIndex; that call's integer result is returned.
		''' </summary>
		Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
			 ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
			 ByVal intStartIndex As Integer) As Integer

            Dim tempSource As DataObjectV30.Device.Address.CAbbrCollection = UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)

            Return UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(tempSource, destList, intStartIndex)
		End Function

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            ' Nothing is passed as the 3.0 destination, so the caller's dest is used only by the
            ' final step.
            Dim tempSource As DataObjectV30.Device.Address.CAbbr = UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tempSource, dest)
        End Function

	End Class
End Namespace
