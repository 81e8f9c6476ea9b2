' Converts user-authentication track records (settings plus usage counters) from the V345
' data-object model into the V66 model. CreateCollection builds a fresh V66 collection from a
' source collection, while MoveCollection writes converted source items into existing V66 items
' that are flagged as appended or modified. Both route every item through ConvertItem, which hands
' the setting part to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down unchanged and is read only where
' ConvertTrackSetting derives the function limits. All methods are Shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V345toV66.UserAuth
    Public Class CTrack

        ''' <summary>コレクションのコピー生成処理</summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <returns>コピー結果</returns>
        ''' <remarks>コレクションのコピーを生成します。</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection

            '生成結果
            Dim destList As New CTrackInfoCollection
            ' Each item is converted with a Nothing destination, so ConvertItem allocates a new
            ' CTrackInfo for it; source order is kept, and an empty source yields an empty
            ' collection.
            For Each Item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing item, so such an item is added to the
                ' result as a Nothing entry.
                destList.Add(ConvertItem(CType(Item, DataObjectV345.Device.UserAuth.CTrackInfo), Nothing, IsMonochrome))
            Next
            Return destList

        End Function

        ''' <summary>コレクションのコピー処理</summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピー件数</returns>
        ''' <remarks>コレクションのコピーを行います。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection _
                                            , ByRef destList As CTrackInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As Integer
            'ワーク
            Dim i, j As Integer
            ' Holds the destination indices of the flagged items, grown one slot at a time with
            ' ReDim Preserve; it stays Nothing when no slot qualifies.
            Dim lngKeyIndex() As Integer = Nothing
            'コピー件数
            j = 0
            ' k counts the source items written and doubles as the cursor into lngKeyIndex, so it
            ' is also the returned copy count.
            Dim k As Integer = 0
            '新規・更新対象のインデックスを取得
            With destList
                ' A start index past the last item, or an empty destination, skips all work and
                ' the method returns 0.
                If (intStartIndex <= .Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case CType(.Item(i), CTrackInfo).EditFlag
                            ' The empty Case body lets Appended and Modified items fall through to
                            ' be recorded, while every other flag is skipped by Continue For.
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        'キーインデックス追加
                        ReDim Preserve lngKeyIndex(j)
                        lngKeyIndex(j) = i
                        'カウントアップ
                        j = j + 1
                    Next i
                    If (j > 0) Then
                        'データコピー
                        For Each Item As DataObjectV345.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items also qualify when Deleted, and pairing is purely
                            ' positional: the kth qualifying source item fills the kth recorded
                            ' slot. Example: slots 3 and 5 are recorded (j = 2) and the source
                            ' flags are Modified, none, Deleted, Appended; the first source item
                            ' goes to slot 3, the third to slot 5, the fourth hits the k >= j
                            ' exit, and 2 is returned.
                            Select Case Item.EditFlag
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    '新規・更新
                                    If k >= j Then Exit For
                                    ' ConvertItem writes into the existing destination object in
                                    ' place, so its return value is not needed here.
                                    ConvertItem(CType(Item, DataObjectV345.Device.UserAuth.CTrackInfo), .Item(lngKeyIndex(k)), IsMonochrome)
                                    k = k + 1
                            End Select
                        Next Item
                    End If
                End If
            End With
            'コピー結果
            Return k

        End Function

        ''' <summary>CTrack項目の変換処理</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks>CTrack項目の変換を行います。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As CTrackInfo, _
                                                 ByVal IsMonochrome As Boolean) _
                                                 As CTrackInfo
            'ワーク
            Dim i As Integer
            '変換チェック
            If source Is Nothing Then
                ' A Nothing source yields Nothing before any destination is created or changed.
                Return Nothing
            End If
            '変換先がNothingならば生成
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If
            With dest
                '設定データ
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                '使用量データ
                If (source.TrackCounter IsNot Nothing) Then
                    ' When the source has no counter, the destination keeps whatever TrackCounter
                    ' it already had. Otherwise a new counter is built and its five lists are
                    ' rebuilt from scratch, so the source's five lists must all be non-Nothing
                    ' because their Count is read directly.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        'CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        'PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        'ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'TotalSizeCounterList
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                '管理情報
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>CTrackSetting項目の変換処理</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks>CTrackSetting項目の変換を行います。</remarks>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting

            '変換先がNothingならば生成
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a Nothing variable gets the new object back
                ' in that variable as well as in the return value.
                dest = New CTrackSetting
            End If
            With dest
                ' The source and its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' parts are read without Nothing checks, so all of them must be present.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' On a color device, copy, scan and print share one value taken from the two
                    ' print permissions. Color allowed gives "All" whatever the black-and-white
                    ' setting is. Only black-and-white allowed gives "BlackOnly". Neither gives
                    ' "Off". Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' "BlackOnly" for all three.
                    If (IsMonochrome = False) Then
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send depend only on ColorSend.IsSend and fall back to
                        ' "BlackOnly" rather than "Off" when it is False.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are always "All", and
                        ' the print permissions are ignored. Scan follows ColorSend.IsSend
                        ' together with fax send.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With
                ' Both custom patterns are always disabled, whatever the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        ''' <summary>CTypeCounter項目の変換処理</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks>CTypeCounter項目の変換を行います。</remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As CTypeCounter) As CTypeCounter
            '変換先がNothingならば生成
            If dest Is Nothing Then
                ' ConvertItem passes Nothing here, so a new counter is created for every entry.
                dest = New CTypeCounter
            End If
            With dest
                ' Both fields are copied as they stand, with no mapping between versions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>CSizeCounter項目の変換処理</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks>CSizeCounter項目の変換を行います。</remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As CSizeCounter) As CSizeCounter
            '変換先がNothingならば生成
            If dest Is Nothing Then
                ' The same ByRef creation rule applies as in ConvertTypeCounter; ConvertItem
                ' always passes Nothing, so a new object is created.
                dest = New CSizeCounter
            End If
            With dest
                ' The size code and count are copied unchanged, so the V66 side uses the same code
                ' values as V345.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
