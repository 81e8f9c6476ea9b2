' Converts address abbreviation data from V20 to V30 by chaining two existing converters, V20toV23
' first and then V23toV30. Every member mapping lives in those converters; this class only routes
' objects between them. The intermediate V23 objects are locals created on each call and are not
' kept.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V23toV30.Address

Namespace V20toV30.Address
    ''' <summary>
    ''' ##クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' ##コレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">##データリスト</param>
        ''' <returns>作成した##コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection
            ' The inner call produces a V23 collection, which the outer call turns into the
            ' returned V30 collection.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' ##コレクションに移す
        ''' </summary>
        ''' <param name="sourceList">移すデータリスト</param>
        ''' <param name="destList">移し先のリスト</param>
        ''' <param name="intStartIndex">開始Index</param>
        ''' <returns>処理終了後のIndex</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection, ByRef destList As V3.DataObjectV30.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V23 before any item reaches destList.
            Dim objSourceListV23 As V2.DataObjectV23.Device.Address.CAbbrCollection = V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            ' The returned index is whatever the V23toV30 move reports after filling destList from
            ' intStartIndex.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(objSourceListV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ##クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換後インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.Address.CAbbr _
                                , ByRef dest As V3.DataObjectV30.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr

            ' Nothing is given as the V23 destination, so the intermediate object comes from the
            ' first converter; only the caller's dest reaches the second hop.
            Dim objSourceV23 As V2.DataObjectV23.Device.Address.CAbbr = V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(objSourceV23, dest)

        End Function

    End Class
End Namespace
