' Converts abbreviated-address data from the v2.0 object model to v6.1 by nesting the
' v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v6.1 converters. Only the final step receives the
' caller's destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Namespace V20toV61.Address

''' <summary>
''' CAbbr
''' </summary>
''' <remarks>CAbbr変換クラス</remarks>
Public Class CAbbr

    ''' <summary>
    ''' リスト型オブジェクト生成関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
    As DataObjectV61.Device.Address.CAbbrCollection

        'v2.0 => v2.3 => v3.0 => 6.1
        Return v4.DataConvertV61.UnityToUnity.V30toV61.Address.CAbbr.CreateCollection( _
          v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

    End Function

    ''' <summary>
    ''' リスト型オブジェクト移動関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>-1=要素数上限、上記以外=処理した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                        ByRef destList As DataObjectV61.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

        'v2.0 => v2.3 => v3.0 => 6.1
        Dim src30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
              v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
        ' The whole source list is turned into an intermediate v3.0 collection first. The start
        ' index and destination apply only to this step, and its result comes back unchanged: -1
        ' at the element limit, otherwise the count processed.
        Return v4.DataConvertV61.UnityToUnity.V30toV61.Address.CAbbr.MoveCollection(src30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' 個々のオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem( _
                                                ByVal source As  _
 DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                                                , ByRef dest As DataObjectV61.Device.Address.CAbbr) _
                                              As DataObjectV61.Device.Address.CAbbr

        'v2.0 => v2.3 => v3.0 => 6.1
        Dim src30 As v3.DataObjectV30.Device.Address.CAbbr = _
              v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
        ' The intermediate conversions get Nothing as their destination, so the caller's dest only
        ' reaches this step. It is ByRef here, so any replacement made by the final converter
        ' reaches the caller.
        Return v4.DataConvertV61.UnityToUnity.V30toV61.Address.CAbbr.ConvertItem(src30, dest)

    End Function

End Class
End Namespace
