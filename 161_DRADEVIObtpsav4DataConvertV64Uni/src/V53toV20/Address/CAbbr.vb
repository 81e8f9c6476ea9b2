' Converts V53 address abbreviation entries to the older v2 V20 format by chaining existing step
' converters: V53 to V30, then V30 to V23, then V23 to V20. Each method builds the intermediate
' V30 and V23 objects fresh, and only the last step touches the caller's destination. Edge cases
' such as empty lists or Nothing entries therefore behave however those step converters handle
' them.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Namespace V53toV20.Address
Public Class CAbbr
    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create new collection which maps source collection
    ''' </summary>
    ''' 
    ''' <param name="sourceList">source class</param>
    ''' <returns>new dest collection</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
                            As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        ' Both intermediate collections are new objects; sourceList is passed to the first step
        ' unchanged.
        Dim ly20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(ly20)
    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Copy Collection
    ''' </summary>
    ''' 
    ''' <param name="sourceList">Source class</param>
    ''' <param name="destList">Destination class</param>
    ''' <param name="intStartIndex"> Start Index in destination</param>
    ''' <returns>Total convert object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection,
                                          ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection,
                                          ByVal intStartIndex As Integer) As Integer
        ' The whole source is converted to V23 first; the V23-to-V20 step then decides which
        ' destination entries from intStartIndex are written, and its count is returned.
        Dim ly20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(ly20, destList, intStartIndex)
    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from class CAbbr to CAbbr
    ''' </summary>
    ''' 
    ''' <param name="source">Source class</param>
    ''' <param name="dest">Destination class</param>
    ''' <returns>Converted object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr,
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        Dim ly23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr  '' lowver 23

        ' Passing Nothing to the intermediate steps makes each create its own object, so the
        ' caller's dest reaches only the final call.
        ly23 = UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(ly23, dest)
    End Function
End Class
End Namespace
