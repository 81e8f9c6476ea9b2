' Converts address abbreviation entries from the 2.0 model to the 3.4 model by passing them
' through the 2.0 to 2.3, 2.3 to 3.0 and 3.0 to 3.4 converters in that order. CreateCollection
' chains the three collection builders. MoveCollection builds a 3.0 collection first, lets the 3.4
' stage move it into the caller's collection at intStartIndex, and returns that stage's count.
' ConvertItem chains the single-item converters, using the caller's dest only in the last stage.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV34.Address
''' <summary>
''' Members are Shared and stateless. Every path also passes through 2.3, as the calls show, even
''' where the comments name only 2.0, 3.0 and 3.4.
''' </summary>
Public Class CAbbr
    ''' <summary>Create New Collection(Abbr)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

        '2.0->3.0->3.4
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

        'Return 
        Return destList

    End Function

    ''' <summary>Move Collection(Abbr)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <param name="destList">Dest List</param>
    ''' <param name="intStartIndex">Dest Index</param>
    ''' <returns>Count of items created in the destination collection</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

        '2.0->3.0
        Dim listTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

        '=> 3.0->3.4
        Dim intReturnValue As Integer = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(listTemp, destList, intStartIndex)

        'Return 
        Return intReturnValue

    End Function

    ''' <summary> Convert  Abbr-Item</summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <param name="dest">変換先アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr

        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source

        'Convert 2.0 to 3.0
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        ' The first hop starts from a Nothing 2.3 destination, so what it returns is what the 3.0
        ' stage receives.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(cSource, cTemp23)

        ' This statement and the next form the 2.3 to 3.0 hop, the second half of the 2.0 to 3.0
        ' step.
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
        ' The 3.4 stage gets cResult30, not cTemp30, together with the caller's ByRef dest.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(cResult23, cTemp30)

        'Convert 3.0 to 3.4
        Dim cResult34 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(cResult30, dest)

        'Return
        Return cResult34

    End Function

End Class
End Namespace
