' Converts address-book abbreviation entries from the V322 model to the V23 model in two stages
' through the DataConvertV345 converters: V322 to V40, then V40 to V23. Only the second stage sees
' the caller's destination; the first stage always receives Nothing or no destination at all.
Imports DO322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DO40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DO23 = DRADEVIO.bt.psa.v2.DataObjectV23

Imports CON40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV40.Address
Imports CON23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV23.Address

Namespace V322toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DO322.Device.Address.CAbbrCollection) As DO23.Device.Address.CAbbrCollection
            Dim ret As DO23.Device.Address.CAbbrCollection
            Dim inter As DO40.Device.Address.CAbbrCollection
            inter = CON40.CAbbr.CreateCollection(sourceList)
            ret = CON23.CAbbr.CreateCollection(inter)
            Return ret
        End Function

        ''' <summary>
        ''' The whole source list is converted to V40 before the V23 stage moves it into destList
        ''' from intStartIndex, and that stage's Int32 result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DO322.Device.Address.CAbbrCollection, ByRef destList As DO23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Int32
            Dim ret As Int32
            Dim inter As DO40.Device.Address.CAbbrCollection
            inter = CON40.CAbbr.CreateCollection(sourceList)
            ret = CON23.CAbbr.MoveCollection(inter, destList, intStartIndex)
            Return ret
        End Function

        Public Shared Function ConvertItem(ByVal source As DO322.Device.Address.CAbbr, ByRef dest As DO23.Device.Address.CAbbr) As DO23.Device.Address.CAbbr
            Dim inter As DO40.Device.Address.CAbbr
            Dim ret As DO23.Device.Address.CAbbr
            inter = CON40.CAbbr.ConvertItem(source, Nothing)
            ret = CON23.CAbbr.ConvertItem(inter, dest)
            Return ret
        End Function
    End Class
End Namespace
