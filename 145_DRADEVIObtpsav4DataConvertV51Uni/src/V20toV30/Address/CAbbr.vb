' Converts V2.0 address abbreviation data to V3.0 in two stages. The V20toV23 converter from the
' V2.3 library first turns the data into V2.3 objects, and the V23toV30 converter then carries
' those to V3.0. Whole collections, a collection moved into an existing destination from a start
' index, and single items all follow this order, and the second stage's result is returned
' unchanged.
Namespace V20toV30.Address
    Public Class CAbbr
        ''' <summary>
        ''' addressV2's CAbbrCollection convert to v30.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The inner call runs first, so the V3.0 collection is built only from the V2.3
            ' intermediate and not from the V2.0 list directly.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return result
        End Function

        ''' <summary>
        ''' addressV2's CAbbrCollection convert to v30.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim result As Integer
            ' Despite its name, this holds the V2.3 intermediate collection.
            Dim resultV31 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            'convert to v23.
            resultV31 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex are handed on unchanged, and the integer returned is
            ' whatever the V2.3-to-V3.0 move reports.
            result = V23toV30.Address.CAbbr.MoveCollection(resultV31, destList, intStartIndex)
            Return result
        End Function

        ''' <summary>
        ''' convert one.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            'v30's cAbbr.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            'v23s cAbbr.
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' A Nothing target is passed for the intermediate step, so the caller's dest is
            ' touched only by the second stage.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            'convert to v23.
            resultV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, destV23)
            ' dest is passed ByRef, so a change the V3.0 stage makes to it reaches the caller
            ' along with the return value.
            result = V23toV30.Address.CAbbr.ConvertItem(resultV23, dest)
            Return result
        End Function
    End Class
End Namespace
