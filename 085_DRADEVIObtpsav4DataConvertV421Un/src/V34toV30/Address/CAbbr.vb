' Converts address book entries of the CAbbr types from V34 to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem chain through V31: V34toV31 runs first and V31toV30 runs on its
' result. The Convert overloads skip that chain and build V30 objects directly, by a reflection
' copy over defaults followed by an edit flag mapping. The list Convert calls the single-item
' Convert for each entry in order.
Namespace V34toV30.Address
    ''' <summary>
    ''' Version4.2.1とVersion3.0間のアドレス帳短縮アドレス項目の変換を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "アドレスコレクション変換"

        ''' <summary>
        ''' アドレス帳短縮一覧オブジェクトをVersion3.0に変換
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス帳短縮一覧オブジェクト</param>
        ''' <returns>変換されたアドレス帳短縮一覧オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV34.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oOutputList As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oMiddleList As v3.DataObjectV31.Device.Address.CAbbrCollection
            ' The V31 list is only a hand-off between the two steps and is not returned.
            oMiddleList = V34toV31.Address.CAbbr.CreateCollection(sourceList)
            oOutputList = V31toV30.Address.CAbbr.CreateCollection(oMiddleList)
            Return oOutputList
        End Function

        ''' <summary>
        ''' アドレス帳短縮一覧オブジェクトをVersion3.0に変換(後方互換性あり)
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス帳短縮一覧オブジェクト</param>
        ''' <param name="destList">変換後アドレス帳短縮一覧オブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>いくつのNoに収められたのか</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim oMiddleList As v3.DataObjectV31.Device.Address.CAbbrCollection
            Dim intLastIndex As Integer

            ' まずはVersion3.5(3.1)のアドレス帳に後方変換する
            oMiddleList = V34toV31.Address.CAbbr.CreateCollection(sourceList)
            ' Only this move writes into destList, from intStartIndex on, and its result is
            ' returned as is.
            intLastIndex = V31toV30.Address.CAbbr.MoveCollection(oMiddleList, destList, intStartIndex)

            Return intLastIndex
        End Function

        ''' <summary>
        ''' アドレス帳短縮アイテムをVersion3.0に変換
        ''' </summary>
        ''' <param name="source">変換元アドレスアイテム</param>
        ''' <param name="dest">変換後アイテム(Nothingの場合、自動生成して返す)</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim oMiddleItem As v3.DataObjectV31.Device.Address.CAbbr
            ' Nothing is offered as the V31 target, while dest is ByRef here, so the caller's
            ' variable can serve as the V30 target of the final step.
            oMiddleItem = V34toV31.Address.CAbbr.ConvertItem(source, Nothing)
            Return V31toV30.Address.CAbbr.ConvertItem(oMiddleItem, dest)
        End Function

#End Region

#Region "単一アドレス変換"

        ''' <summary>
        ''' アドレス帳短縮アイテム(コレクション)をVersion3.0に変換
        ''' </summary>
        ''' <param name="sourceList">変換元アドレスコレクション</param>
        ''' <returns>変換後のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV34.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oList As New v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Each item goes through the single-item Convert below, so an empty source gives an
            ' empty list and items keep their source order.
            For Each item As v4.DataObjectV34.Device.Address.CAbbr In sourceList
                oList.Add(Convert(item))
            Next
            Return oList
        End Function

        ''' <summary>
        ''' アドレス帳短縮アイテムをVersion3.0に変換
        ''' </summary>
        ''' <param name="source">変換元アドレスアイテム</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV34.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim oTarget As Object
            Dim oItem As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied before the copy, so any property the reflection transfer does
            ' not set keeps its default value.
            oItem.SetDefault(True)
            oTarget = oItem
            ' The copy goes through oTarget, which is typed Object and refers to the same object
            ' as oItem, and oItem is what is returned.
            CTransferByReflection.Transfer(source, oTarget)
            '編集状態の変換
            oItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' EditFlag was set from GetEditFlag after the reflection copy, so the returned item
            ' carries that mapped value, not the copied one.
            Return oItem
        End Function


#End Region

    End Class
End Namespace
