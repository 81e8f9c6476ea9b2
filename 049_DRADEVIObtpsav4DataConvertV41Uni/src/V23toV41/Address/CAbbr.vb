' Converts address-book abbreviation entries from V23 to V41 by chaining the V23toV30 converter in
' v3.DataConvertV30 with the V30toV41 converter in this assembly. Every method is Shared and
' stateless, and the V30 collection or item exists only within one call.
#Region " Option/Import "
#End Region

Namespace V23toV41.Address
Public Class CAbbr

#Region " Method "

    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

		Dim temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection = V30toV41.Address.CAbbr.CreateCollection(temp)
		Return result

	End Function

    ''' <summary>
    ''' intStartIndex and destList are used only by the V30toV41 stage. The entire source list is
    ''' converted to V30 first, and the Integer returned comes straight from that stage.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

		Dim workCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        Dim resultNo As Integer = V30toV41.Address.CAbbr.MoveCollection(workCollection, destList, intStartIndex)

		Return resultNo

    End Function

#End Region

#Region " ConvertItem "

    ''' <summary>
    ''' Nothing is passed as the first stage's destination, so the caller's dest reaches the second
    ''' stage alone.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

		Dim workItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr = V30toV41.Address.CAbbr.ConvertItem(workItem, dest)

		Return result

	End Function

#End Region

End Class
End Namespace
