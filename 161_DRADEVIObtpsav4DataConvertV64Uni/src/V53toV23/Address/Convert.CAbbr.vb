Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BaseConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V53toV23.Address
    ''' <summary>
    ''' Converts V53 address abbreviations to V23 in two hops: V53 to V30, then V30 to V23.
    ''' </summary>
    Public Class CAbbr
#Region "Collection"
        ''' <summary>
        ''' convert from CAbbrCollection to CAbbrCollection to meet with DB
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            ' The V30 collection exists only inside this call. The V30-to-V23 step builds the
            ' returned collection.
            Dim tmpV30 As DataObjectV30.Device.Address.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(tmpV30)
        End Function

        ''' <summary>
        ''' convert from CAbbrCollection to CAbbrCollection to meet with DB
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The full V30 collection is built first. destList, intStartIndex and the Integer
            ' result belong to the V30-to-V23 MoveCollection alone.
            Dim tmpV30 As DataObjectV30.Device.Address.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(tmpV30, destList, intStartIndex)
        End Function

#End Region

#Region "item"
        ''' <summary>
        ''' convert from CAbbr to CAbbr to meet with DB
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            ' The first hop gets Nothing as dest. The caller's ByRef dest goes unchanged, Nothing
            ' included, to the V30-to-V23 step.
            Dim tmpV30 As DataObjectV30.Device.Address.CAbbr = V53toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tmpV30, dest)
        End Function
#End Region

    End Class
End Namespace
