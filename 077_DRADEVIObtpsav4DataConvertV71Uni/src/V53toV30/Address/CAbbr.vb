' Converts abbreviated-dial entries from V53 to V30 in two ways. CreateCollection, MoveCollection
' and ConvertItem pass through V31, chaining the V53toV31 converter with the V31toV30 one. The
' Convert overloads instead build each V30 entry directly: they start from defaults, transfer
' members from the source, and then map EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
                                           ) As DataObjectV30.Device.Address.CAbbrCollection
            Return DataConvertV71.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection( _
                V53toV31.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' There is no first-stage move, so the whole source list becomes a V31 collection before
        ''' it is moved into destList from intStartIndex.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
                                              , ByRef destList As DataObjectV30.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer _
                                              ) As Integer
            Return DataConvertV71.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection( _
                V53toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr _
                                           , ByRef dest As DataObjectV30.Device.Address.CAbbr _
                                           ) As DataObjectV30.Device.Address.CAbbr
            Return DataConvertV71.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem( _
                V53toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
                ) As DataObjectV30.Device.Address.CAbbrCollection
            Dim resultList As New DataObjectV30.Device.Address.CAbbrCollection
            ' One V30 entry is added per source entry, in source order; an empty source list
            ' yields an empty collection.
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                resultList.Add(Convert(source))
            Next
            Return resultList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr _
                ) As DataObjectV30.Device.Address.CAbbr
            Dim dest As New DataObjectV30.Device.Address.CAbbr
            ' Defaults are set first so that any member the transfer does not write keeps its V30
            ' default.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the transfer copied.
            dest.EditFlag = DataConvertV71.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
