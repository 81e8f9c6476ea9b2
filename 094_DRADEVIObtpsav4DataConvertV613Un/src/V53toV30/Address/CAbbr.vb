' Converts V53 address-book abbreviations to V30 by two routes. CreateCollection, MoveCollection
' and ConvertItem go through the V31 form, chaining the V53-to-V31 and V31-to-V30 converters. The
' two Convert overloads instead build V30 objects directly, using a reflective copy plus an
' EditFlag mapping.
Imports System
Namespace V53toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        Return V31toV30.Address.CAbbr.CreateCollection(V53toV31.Address.CAbbr.CreateCollection(sourceList))
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Return V31toV30.Address.CAbbr.MoveCollection(V53toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        Return V31toV30.Address.CAbbr.ConvertItem(V53toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Converts item by item, in source order, through the single-item overload. An empty source
    ''' yields an empty collection, and a Nothing source fails in the For Each.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        Dim _ReturnList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection()
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
            _ReturnList.Add(Convert(item))
        Next
        Return _ReturnList
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        Dim _Return As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
        ' Order matters here. Defaults are applied first, and the reflective transfer then writes
        ' onto that object. EditFlag is set last, so the GetEditFlag mapping overrides anything
        ' the transfer wrote there.
        _Return.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(_Return))

        _Return.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

        Return _Return

    End Function

End Class
End Namespace
