' Converts V53 address abbreviation entries to V30. CreateCollection, MoveCollection and
' ConvertItem use V31 as an intermediate, through the V53toV31 and V31toV30 converters. The two
' Convert overloads instead map directly from V53 to V30 by reflection-based property transfer.
' The collection Convert calls the item Convert once for each element, in source order.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            tempList = V53toV31.Address.CAbbr.CreateCollection(sourceList)

            Return (V31toV30.Address.CAbbr.CreateCollection(tempList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            ' MoveCollection first converts the whole source into a new V31 collection. destList,
            ' intStartIndex and the Integer result all belong to the V31toV30 stage.
            tempList = V53toV31.Address.CAbbr.CreateCollection(sourceList)

            Return (V31toV30.Address.CAbbr.MoveCollection(tempList, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            'VersionUp copy+paste
            Dim tempV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

            ' Passing Nothing makes the V31 intermediate independent of dest. dest is used only in
            ' the second stage.
            tempV31 = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)

            Return (V31toV30.Address.CAbbr.ConvertItem(tempV31, dest))
        End Function

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            'VersionUp copy+paste
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim elem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            For Each elem In sourceList
                ' CAbbr.Convert resolves to the single-item overload because elem is a V53 CAbbr.
                ' Each converted entry is appended, so the result matches the source in count and
                ' order.
                destList.Add(CAbbr.Convert(elem))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            'VersionUp copy+paste
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim buf As Object

            ' SetDefault(True) runs before the transfer, so any V30 property the reflection copy
            ' leaves unset keeps its default value.
            dest.SetDefault(True)
            ' The transfer takes an Object variable, so dest is assigned to buf first. buf and
            ' dest refer to the same object.
            buf = dest
            CTransferByReflection.Transfer(source, buf)
            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces any
            ' value the reflection copy wrote to it.
            dest.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function
    End Class
End Namespace
