Namespace V30toV20.Address
''' <summary>
''' Abbr to convert from V30 to V20
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>
    ''' Convert from V3 to V2 AbbrCollection object
    ''' </summary>
    ''' <param name="sourceList">Source object to convert</param>
    ''' <returns>V20 object converted</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        ' Goes V30 to V23 through this library's V30toV23 converter, then V23 to V20. The inner
        ' call runs first because the V23toV20 converter accepts only V23 collections.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The full source is converted to V23 first. intStartIndex and destList are applied only by
    ''' the V23 to V20 step, and its count is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
    ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
    ByVal intStartIndex As Integer) As Integer
        '----------------------------------------------------------------------------
        '	Move	source To dest
        '	Source	sourceList		:Source Object
        '			destList		:Out Object
        '			intStartIndex	:Convert Start Index
        '	Return					:Out Cout
        '----------------------------------------------------------------------------
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), _
        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert from V30 to V20 Abbr object
    ''' </summary>
    ''' <param name="source">Abbr object to convert</param>
    ''' <param name="dest">Converted object</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
        ' temp is only there to fill the ByRef dest of the V30toV23 ConvertItem. Its value is
        ' never read here; the returned object is what goes on to the V23 to V20 step.
        Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, temp), dest)
    End Function
End Class
End Namespace
