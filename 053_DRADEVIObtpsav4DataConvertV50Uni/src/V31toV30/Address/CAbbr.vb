' Converts abbreviated address entries from V31 to V30. CreateCollection, MoveCollection and
' ConvertItem pass their arguments unchanged to the matching CAbbr methods in the DataConvertV31
' library. The two Convert overloads do the work here: the collection form calls the item form
' once per entry, and the item form starts from a defaulted V30 object, copies values by
' reflection, then sets the edit flag.
Namespace V31toV30.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        '''<pms id="1115590" date="2014/01/24">
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' Entries are added in source order, one for each source entry.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oAbbr As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

            For Each oAbbr In sourceList
                destList.Add(CAbbr.Convert(oAbbr))
            Next

            Return destList

        End Function


        '''<pms id="1115590" date="2014/01/24">
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so any value the transfer copies takes
            ' precedence over them.
            dest.SetDefault(True)

            Dim destParam As Object = dest
            CTransferByReflection.Transfer(source, destParam)

            ' Set after the transfer, so the flag mapped through GetEditFlag is what stays on
            ' dest, whatever the transfer wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
