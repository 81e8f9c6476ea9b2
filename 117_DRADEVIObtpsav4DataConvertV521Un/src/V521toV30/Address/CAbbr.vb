' Converts CAbbr address entries from V521 to V30 along two paths. CreateCollection,
' MoveCollection and ConvertItem chain the V521toV31 converter with V31toV30, using a V31
' intermediate. The Convert overloads instead build V30 objects directly: they apply defaults
' first, then CTransferByReflection.Transfer from the source, then a converted EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V521toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim wColV31 As v3.DataObjectV31.Device.Address.CAbbrCollection = V521toV31.Address.CAbbr.CreateCollection(sourceList)

            Return (V31toV30.Address.CAbbr.CreateCollection(wColV31))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection _
                                              , ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            Dim wColV31 As v3.DataObjectV31.Device.Address.CAbbrCollection = V521toV31.Address.CAbbr.CreateCollection(sourceList)

            Return (V31toV30.Address.CAbbr.MoveCollection(wColV31, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr _
                                           , ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim wdestV31 As v3.DataObjectV31.Device.Address.CAbbr = Nothing
            Dim wtmpV31 As v3.DataObjectV31.Device.Address.CAbbr = V521toV31.Address.CAbbr.ConvertItem(source, wdestV31)

            Return (V31toV30.Address.CAbbr.ConvertItem(wtmpV31, dest))
        End Function

        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destCol As New v3.DataObjectV30.Device.Address.CAbbrCollection

            ' Items are converted one by one, in source order, through the single-item Convert. An
            ' empty list gives an empty collection, and a Nothing list raises
            ' NullReferenceException.
            For Each sourceObj As DataObjectV521.Device.Address.CAbbr In sourceList
                destCol.Add(Convert(sourceObj))
            Next
            Convert = destCol
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr()
            ' SetDefault runs before the transfer, so any property the transfer leaves untouched
            ' keeps its default value.
            dest.SetDefault(True)

            Dim v23 As Object = dest
            CTransferByReflection.Transfer(source, v23)

            ' EditFlag is set after the transfer, so the value from CCommon.GetEditFlag replaces
            ' whatever the transfer wrote.
            dest.EditFlag = V521toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function


    End Class
End Namespace
