' Converts user-authentication track records, their settings and their usage counters from the
' V345 model to the V53 model. CreateCollection builds a fresh V53 list by converting each source
' entry. MoveCollection instead writes changed source entries into rows that already exist in a
' V53 list, starting from a given index. Both go through ConvertItem, which rebuilds the track
' setting with ConvertTrackSetting and the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome only changes how ConvertTrackSetting fills the function-limit
' fields.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DstEnum = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Common


Namespace V345toV53.UserAuth
''' <summary>
''' CTrackのコンバートクラス
''' </summary>
''' <remarks>
''' V53（IsMonochrome=True）の場合Function関連の集約
''' </remarks>
Public Class CTrack

#Region "メソッド"
    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="IsMonochrome">SharpOsaKit-MonocurureModel:True</param>
    ''' <returns>結果コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection _
                                            , ByVal IsMonochrome As Boolean) As DstAuth.CTrackInfoCollection
        Dim resultList As New DstAuth.CTrackInfoCollection
        ' Source order is kept. ConvertItem returns Nothing for a Nothing source entry, so such an
        ' entry is added to the result as Nothing.
        For Each trackInfo As SrcAuth.CTrackInfo In sourceList
            resultList.Add(ConvertItem(trackInfo, Nothing, IsMonochrome))
        Next
        Return resultList
    End Function

    ''' <summary>
    ''' コレクション作成 ※移送版
    ''' </summary>
    ''' <param name="sourceList">入力リスト</param>
    ''' <param name="destList">出力リスト</param> ※すでに生成されており、追加されたデータだけがソースには含まれている。
    ''' <param name="intStartIndex">出力リストの最初の追加データのインデックス</param>
    ''' <param name="IsMonochrome">SharpOsaKit-MonocurureModel:True</param>
    ''' <remarks>出力リストの中でEdtiFlagがDelete/Modifyのものは入力リストから検索して移送する</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection _
                                            , ByRef destList As DstAuth.CTrackInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal IsMonochrome As Boolean) As Integer

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' 出力リストのEditFlagがD/Mのインデックスを抽出
        '--------------------------------------------------
        Dim index As Integer
        ' intCount counts the collected rows and rowNums holds their indexes. intAddedIndex counts
        ' the source items already written, and it is also the return value.
        Dim intCount As Integer = 0
        Dim rowNums() As Integer = Nothing
        Dim intAddedIndex As Integer = 0

        ' When intStartIndex is at or past the end of destList, nothing is scanned or written and
        ' 0 is returned.
        If intStartIndex < destList.Count Then              '明細件数 <= フリーズされている件数なら処理してはいけない
            ' Only rows from intStartIndex onward are considered, so earlier rows are never
            ' touched.
            For index = intStartIndex To destList.Count - 1
                Select Case destList(index).EditFlag
                    Case DstEnum.EEditFlag.Modified, DstEnum.EEditFlag.Deleted
                        ' The array grows by one element per match, so after the scan it holds
                        ' exactly intCount indexes in ascending order.
                        ReDim Preserve rowNums(intCount)        '　要素数を追加する
                        rowNums(intCount) = index               '　要素に値を追加する
                        intCount = intCount + 1                 '　インデックス件数カウント
                End Select
            Next

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            ' 入力リストのEditFlagがN以外なら出力リスト上の対応インデックスに移送
            '--------------------------------------------------------------------
            If intCount > 0 Then
                ' Source items with any flag other than Appended, Modified or Deleted are skipped
                ' and do not use up a destination row.
                For Each trackInfo As SrcAuth.CTrackInfo In sourceList
                    Select Case trackInfo.EditFlag
                        Case SrcEnum.EEditFlag.Appended, SrcEnum.EEditFlag.Modified, SrcEnum.EEditFlag.Deleted
                            ' Source entries flagged Add, Modify or Delete are paired with the
                            ' collected destination rows by position, in order. Example: rowNums =
                            ' {6, 8}, so the first changed source item is written over destList(6)
                            ' and the second over destList(8). Once intCount rows are filled,
                            ' the loop stops.
                            If intAddedIndex >= intCount Then Exit For
                            ' ConvertItem writes into the existing row object, so destList is
                            ' changed in place. The row's EditFlag becomes the source item's
                            ' mapped flag, which means an Appended source item turns a Modified or
                            ' Deleted row into Appended.
                            ConvertItem(trackInfo, destList(rowNums(intAddedIndex)), IsMonochrome)
                            intAddedIndex = intAddedIndex + 1
                    End Select
                Next
            End If
        End If

        ' If there are fewer changed source items than collected rows, the leftover rows keep
        ' their old contents and the result is less than intCount. For example, two collected rows
        ' but one changed source item returns 1.
        Return intAddedIndex

    End Function

    ''' <summary>
    ''' アイテムのコンバート
    ''' </summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <param name="dest">変換先アイテム</param>
    ''' <param name="IsMonochrome">SharpOsaKit-MonocurureModel:True</param>
    ''' <returns>結果アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo _
                                       , ByVal dest As DstAuth.CTrackInfo _
                                       , ByVal IsMonochrome As Boolean) As DstAuth.CTrackInfo
        ' A Nothing source yields Nothing, and a supplied dest is left unchanged in that case.
        If source Is Nothing Then Return Nothing
        ' With no dest, a new record is created. With one, its fields are overwritten in place and
        ' the same object is returned.
        If dest Is Nothing Then dest = New DstAuth.CTrackInfo
        With dest
            ' Nothing is passed as dest, so the record always receives a brand-new setting object
            ' rather than an update of the old one. source.TrackSetting must not be Nothing,
            ' because its members are read directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DstParam.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim index As Integer = 0
                    ' Each counter list is replaced by a new collection filled in source order, so
                    ' counters from an earlier state of dest are discarded, not merged. All five
                    ' source lists must be non-null.
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next
                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next
                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next
                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next
                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next
                End With
            End If
            ' EditFlag and the counter-clear flag are copied whether or not a counter was present.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "機能追加:トラック制に伴った更新"
    ''' <summary>
    ''' トラック設定 の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="IsMonochrome">SharpOsaKit-MonocurureModel:True</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting _
                                          , ByRef dest As DstParam.CTrackSetting _
                                          , ByVal IsMonochrome As Boolean) As DstParam.CTrackSetting
        ' dest is ByRef, so a caller who passes a Nothing variable gets the new object both in
        ' that variable and as the return value.
        If dest Is Nothing Then dest = New DstParam.CTrackSetting

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            '追加機能(TncForPda)
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'Total Print：Limit
            With .TotalPrint
                ' The nested setting objects, from TotalPrint through ScanCustomPattern, are
                ' written member by member rather than replaced, so they must already exist on
                ' dest.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Total Print：Black Print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'Total Print：Color Print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Color Send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'Box Number Limit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'Function Limit
            With .FunctionLimit
                ' For colour models, copy, scan and print limits come from the two print flags.
                ' Colour and black-and-white both allowed gives All, black-and-white only gives
                ' BlackOnly, colour only also gives All, and neither gives Off. Example:
                ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to BlackOnly.
                If Not IsMonochrome Then
                    '集約(Color, Monochrome)
                    If source.ColorPrint.IsPrint And source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False And source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True And source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax-send and print-send limits follow only ColorSend.IsSend. They are All
                    ' when colour sending is allowed and BlackOnly otherwise, never Off.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    '全てオン
                    .EnableCopy2 = "All"
                    ' On monochrome models, copy, print and print-send are All whatever the source
                    ' print flags say. Scan follows ColorSend together with fax, unlike the colour
                    ' branch, where scan follows the print flags.
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            'CopyCustomPattern
            With .CopyCustomPattern
                ' Custom copy and scan patterns are always switched off, whatever the V53 object
                ' held before.
                .IsEnable = False
            End With
            'ScanCustomPattern
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' TypeCounter 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter _
                                          , ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
        '変換先の生成
        If dest Is Nothing Then dest = New DstParam.CTypeCounter
        'データの移送
        With dest
            ' Type and count are copied as they are, with no range check. dest is ByRef, so a
            ' Nothing variable passed by the caller receives the new object.
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        '変換先を返す
        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter 変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter _
                                          , ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
        '変換先の生成
        If dest Is Nothing Then dest = New DstParam.CSizeCounter
        'データの移送
        With dest
            ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of
            ' counter type.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        '変換先を返す
        Return dest
    End Function

#End Region

End Class
End Namespace
