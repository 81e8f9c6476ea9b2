' Converts address abbreviation entries from V72 to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem go through V31 by chaining the V72toV31 and V31toV30 converters.
' The Convert overloads instead copy matching properties directly by reflection onto a defaulted
' V30 object, then map the edit flag with CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV31

Namespace V72toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            Return V31toV30.Address.CAbbr.CreateCollection(V72toV31.Address.CAbbr.CreateCollection(sourceList))

        End Function

        Public Shared Function MoveCollection _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' The V31 collection is built first; only the V31toV30 step writes into destList at
            ' intStartIndex.
            Return V31toV30.Address.CAbbr.MoveCollection(V72toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) _
         As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr = source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing

            ' dst starts as Nothing, so the V31 step gets no existing object; only the final step
            ' receives the caller's dest.
            Return V31toV30.Address.CAbbr.ConvertItem(V72toV31.Address.CAbbr.ConvertItem(src, dst), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Elements keep source order, and an empty source gives an empty V30 collection.
            For Each c As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr In sourceList
                ret.Add(Convert(c))
            Next
            Return ret
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set first so that any V30 property the reflection copy does not fill
            ' keeps its default value.
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(ret))
            ' EditFlag is assigned after the reflection copy so that this mapped value, with the
            ' DeviceSetting bit removed, is the one that stays.
            ret.EditFlag = V72toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

End Namespace
