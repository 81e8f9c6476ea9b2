Imports BT4VB2V23Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V613toV23.Address
    '''<summary>
    ''' UnityToUnity V613→V23 convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' convert Collection
        ''' </summary>
        ''' <param name="sourceList">source list of Address Abbr</param>
        ''' <returns>destination of Address Abbr</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V613.Device.Address.CAbbrCollection) As V23.Device.Address.CAbbrCollection
            ' V613 data reaches V23 in two steps, through the V30 format. Each step uses its own
            ' converter, so a V30-to-V23 mapping change applies here too.
            Dim intermediate30List As V30.Device.Address.CAbbrCollection = V613toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim destCollection As V23.Device.Address.CAbbrCollection = BT4VB2V23Conv.Address.CAbbr.CreateCollection(intermediate30List)
            Return destCollection
        End Function

        ''' <summary>
        ''' move the item from destination list to source list
        ''' </summary>
        ''' <param name="sourceList">source list of Address Abbr</param>
        ''' <param name="destList">destination of Address Abbr</param>
        ''' <param name="intStartIndex">destList search start position</param>
        ''' <returns>destList number which is used</returns>
        ''' <remarks>return -1 if not enough room in destList</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V613.Device.Address.CAbbrCollection, _
            ByRef destList As V23.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V30 first. Slot matching, the start index and
            ' the returned count all come from the V30-to-V23 move.
            Dim intermediate30List As V30.Device.Address.CAbbrCollection = V613toV30.Address.CAbbr.CreateCollection(sourceList)
            Return BT4VB2V23Conv.Address.CAbbr.MoveCollection(intermediate30List, destList, intStartIndex)
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Address Abbr</param>
        ''' <param name="dest">destination item of Address Abbr</param>
        ''' <returns>destination of Address Abbr</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V613.Device.Address.CAbbr, _
            ByRef dest As V23.Device.Address.CAbbr) As V23.Device.Address.CAbbr
            ' Starts as Nothing so the first step builds a fresh V30 object. Only the second step
            ' sees the caller's dest.
            Dim intermediate30 As V30.Device.Address.CAbbr = Nothing
            Return BT4VB2V23Conv.Address.CAbbr.ConvertItem(V613toV30.Address.CAbbr.ConvertItem(source, intermediate30), dest)
        End Function
    End Class
End Namespace
