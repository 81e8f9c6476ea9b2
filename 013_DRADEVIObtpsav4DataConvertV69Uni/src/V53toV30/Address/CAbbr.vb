' Converts V53 abbreviation entries to V30 in two ways. CreateCollection, MoveCollection and
' ConvertItem chain through V31 intermediates, using the V53-to-V31 and V31-to-V30 converters. The
' Convert overloads go straight from V53 to V30 by copying properties through reflection. The two
' routes share no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V53toV30.Address
    Public Class CAbbr

#Region "Convert V53 To V30"

        ''' <summary>
        ''' Returns a new V30 collection that is built from the V31 collection produced out of the
        ''' source list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim bufV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = _
                V53toV31.Address.CAbbr.CreateCollection(sourceList)

            Return V31toV30.Address.CAbbr.CreateCollection(bufV31)
        End Function

        ''' <summary>
        ''' Builds the V31 collection and then lets the V31-to-V30 MoveCollection insert its entries
        ''' into destList at intStartIndex. The Integer result comes from that call.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer
            Dim bufV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = _
                V53toV31.Address.CAbbr.CreateCollection(sourceList)

            Return V31toV30.Address.CAbbr.MoveCollection(bufV31, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The V31 buffer starts as Nothing, so the first stage produces a new V31 object and
            ' its result is kept.
            Dim destBufV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing
            destBufV31 = V53toV31.Address.CAbbr.ConvertItem(source, destBufV31)

            Return V31toV30.Address.CAbbr.ConvertItem(destBufV31, dest)
        End Function

        ''' <summary>
        ''' Converts item by item through the reflection-based overload and keeps the source order.
        ''' An empty source list yields an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection()
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList30.Add(Convert(item))
            Next
            Return destList30
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim objRet30 As Object
            Dim ret30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
            ' Defaults are set before the transfer, so any V30 property that the reflection copy
            ' does not fill keeps its default value.
            ret30.SetDefault(True)
            objRet30 = ret30
            CTransferByReflection.Transfer(source, objRet30)
            ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the reflection copy wrote there.
            ret30.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret30
        End Function
#End Region

    End Class

End Namespace
