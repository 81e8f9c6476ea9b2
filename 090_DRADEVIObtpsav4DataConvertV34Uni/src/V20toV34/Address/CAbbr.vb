' Converts address-book abbreviation entries from the v2 data objects to the V34 data objects.
' Each conversion goes through the V23 and V30 models and ends with a V30-to-V34 step.
' CreateCollection returns a freshly built V34 collection. MoveCollection converts into an
' existing V34 collection from a start index and returns the final step's result. ConvertItem
' handles a single entry. All three reuse the same chain of per-version converters, and none keeps
' state between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address

Namespace V20toV34.Address
''' <summary>短縮先モジュールコンバーター</summary>
''' <remarks>
''' <para>Update History</para>
''' Version  Date        Update
''' 4.0.0    2016/09/10  create
''' 4.0.9    2018/12/10  modify
''' 4.0.10   2019/06/04  修正
''' </remarks>
Public Class CAbbr
    ''' <summary>
    ''' アドレス帳コレクションを作成する
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrCollection</param>
    ''' <returns>変換後CAbbrCollection</returns>
    ''' <remarks>
    ''' <para>履歴</para>
    ''' Version Date       UpdateContents
    ''' 4.0.0   2016/09/10 createt
    ''' 4.0.10  2019/06/04 ボイド対策
    ''' </remarks>
    Public Shared Function CreateCollection(sourceList As DataObject.Device.Address.CAbbrCollection) As CAbbrCollection

        '返却値の生成
        Dim convertedCollection As CAbbrCollection = Nothing
        ' Unqualified CAbbrCollection in this class resolves to the V34 type through the
        ' DataObjectV34.Device.Address import. The older collection types have to be written with
        ' their full DataObjectV30 or DataObjectV23 prefix.
        Dim dataObjectV30Collection As DataObjectV30.Device.Address.CAbbrCollection = Nothing
        Dim dataObjectV23Collection As DataObjectV23.Device.Address.CAbbrCollection = Nothing
        dataObjectV23Collection = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        dataObjectV30Collection = DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(dataObjectV23Collection)
        convertedCollection = DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection(dataObjectV30Collection)

        Return convertedCollection

    End Function


    ''' <summary>
    ''' アドレス帳コレクションをコピーする（ソースをコピー先に追記する形で行われる）
    ''' </summary>
    ''' <param name="sourceList">変換元AbbrColllection</param>
    ''' <param name="destList">変換後AbbrColllection</param>
    ''' <returns>変換結果</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 4.0.0   2016/09/10 createt
    ''' 4.0.10  2019/06/04 ボイド対策
    ''' </remarks>
    Public Shared Function MoveCollection(sourceList As DataObject.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, intStartIndex As Integer) As Integer
        '返却値の生成
        Dim intResult As Integer

        Dim dataObjectV30Collection As DataObjectV30.Device.Address.CAbbrCollection = Nothing
        Dim dataObjectV23Collection As DataObjectV23.Device.Address.CAbbrCollection = Nothing

        ' Even for a move, the V23 and V30 stages are built as new collections with
        ' CreateCollection. Only the V30-to-V34 step below writes into the caller's collection.
        dataObjectV23Collection = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

        dataObjectV30Collection = DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(dataObjectV23Collection)

        ' destList and intStartIndex are forwarded as given. According to this method's summary,
        ' the converted entries are appended to destList. The returned integer is whatever the
        ' V30-to-V34 MoveCollection reports.
        intResult = DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(dataObjectV30Collection, destList, intStartIndex)


        Return intResult

    End Function

    ''' <summary>
    ''' 短縮先モジュールを変換する。
    ''' </summary>
    ''' <param name="source">元となるアドレス帳モジュール</param>
    ''' <param name="dest">出力先のアドレス帳モジュール</param>
    ''' <returns>出力するアドレス帳モジュール</returns>
    ''' <history>
    '''  Version   Date        Update
    '''  4.0.0     2016/09/12  change
    ''' </history>
    Public Shared Function ConvertItem(source As DataObject.Device.Address.CAbbr, ByRef dest As DataObjectV34.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr
        ' The V34 type is written fully qualified here because an unqualified CAbbr inside this
        ' class names the class itself, not the imported data object. sourceAbbr22 holds the V23
        ' stage and sourceAbbr holds the V30 stage.
        Dim returnAbbr As DataObjectV34.Device.Address.CAbbr = Nothing
        Dim sourceAbbr As DataObjectV30.Device.Address.CAbbr = Nothing
        Dim sourceAbbr22 As DataObjectV23.Device.Address.CAbbr = Nothing
        sourceAbbr22 = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
        sourceAbbr = DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(sourceAbbr22, Nothing)
        ' Only this last step receives dest. The V23 and V30 entries above are produced with
        ' Nothing as destination and are not kept after the method returns.
        returnAbbr = DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(sourceAbbr, dest)

        Return returnAbbr

    End Function

End Class
End Namespace
