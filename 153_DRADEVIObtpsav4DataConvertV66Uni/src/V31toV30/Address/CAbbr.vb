' Converts address abbreviation entries from V31 to V30 objects. CreateCollection, MoveCollection
' and ConvertItem pass straight through to the same-named methods of the library V31-to-V30
' converter. The two Convert overloads do their own work: the list overload calls the item
' overload once per entry. The item overload builds a defaulted V30 object, transfers values into
' it by reflection, then sets the edit flag.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, _
           ByRef destList As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
           ByVal intStartIndex As Integer) As Integer
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is passed on by reference, so any instance the library assigns to it reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.Address.CAbbr, _
           ByRef dest As bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Produces a new collection with one converted entry per source entry, in source order,
        ''' using the item overload below rather than the library CreateCollection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection()
            For Each sourceItem As bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim objDest As Object
            Dim dest As bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            dest = New bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
            ' Defaults are applied before the transfer, so any member the transfer does not write
            ' keeps its default value.
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' The edit flag is set after the transfer, so the value mapped by GetEditFlag is the
            ' one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
