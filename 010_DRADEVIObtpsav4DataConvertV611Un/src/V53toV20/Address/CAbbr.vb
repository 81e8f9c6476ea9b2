' Converts V53 abbreviated address data to the v20 format by chaining three converters in turn:
' V53 to V30, V30 to V23, then V23 to V20. Each method builds the V30 and V23 objects new, and
' only the last step touches the caller's destination.
Option Strict Off


Namespace V53toV20.Address
Public Class CAbbr

#Region "事前処理"
    ''' <summary>
    ''' CAbbrCollectionの生成
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrCollection</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) _
                                            As v2.DataObject.Device.Address.CAbbrCollection

        ' The innermost call runs first. The V30 and V23 collections exist only as temporaries
        ' that feed the next call.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' CAbbrCollectionのインスタンス生成処理
    ''' </summary>
    ''' <param name="sourceList">ソース</param>
    ''' <param name="destList">宛先</param>
    ''' <param name="intStartIndex">処理を開始する場所(※現時点では指定されても適用されません)</param>
    ''' <returns>コピーした個数</returns>
    ''' <remarks>v20.dll用コード</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' Only the last step receives destList and intStartIndex. The earlier steps always build
        ' full new collections from the whole sourceList, and the returned count is whatever the
        ' V23-to-V20 step reports.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
            DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
            DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' V53.CAbbr -> v2(v20.dll).CAbbr
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    ''' <remarks>v20.dll用コード</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                       ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
        ' Both intermediate steps are given Nothing as their target, so each creates a new object.
        ' dest goes only to the final step, which decides whether it is filled in place or
        ' replaced.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                DataConvertV611.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#End Region

End Class
End Namespace
