' Converts user-authentication track records (settings and usage counters) from the V345 data
' objects into their V67 equivalents. CreateCollection builds a new V67 collection by converting
' every source item. MoveCollection instead writes converted source items over existing
' destination entries flagged Appended or Deleted. Both go through ConvertItem, which replaces the
' track setting via ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome passes unchanged down to ConvertTrackSetting, where it decides
' how the V67 function limits are derived from the V345 print and send permissions.
Option Explicit On
Option Strict On

Namespace V345toV67.UserAuth

Public Class CTrack

#Region "Interface"
    ''' <summary>
    ''' Each source item becomes a freshly allocated V67 object, because Nothing is passed as the
    ''' destination, and items are added in source order. An empty source gives an empty collection,
    ''' and a Nothing item is added as the Nothing that ConvertItem returns for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfoCollection
        Dim objDest As New DataObjectV67.Device.UserAuth.CTrackInfoCollection
        Dim objItem As DataObjectV345.Device.UserAuth.CTrackInfo

        For Each objItem In sourceList
            objDest.Add(CTrack.ConvertItem(objItem, Nothing, IsMonochrome))
        Next

        Return objDest
    End Function

    ''' <summary>
    ''' Returns how many source items were written into destination slots. Destination entries are
    ''' changed in place, and destList itself is never reassigned even though it is passed ByRef.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim lngLoop As Integer
        Dim arrOperationalList() As Integer = Nothing
        Dim lngTargetCount As Integer = 0
        Dim lngSourceCount As Integer = 0
        Dim objTarget As DataObjectV345.Device.UserAuth.CTrackInfo

        Dim objDest As DataObjectV67.Device.UserAuth.CTrackInfoCollection = destList
        ' When intStartIndex is past the last index, nothing is scanned and 0 is returned. For
        ' example, a start of 5 with 5 items gives 0.
        If intStartIndex <= objDest.Count - 1 Then
            '追加・削除総数を計算する
            For lngLoop = intStartIndex To objDest.Count - 1
                ' Only Appended and Deleted entries become slots, recorded in ascending index
                ' order. Registered entries and any other flag are left untouched.
                Select Case objDest(lngLoop).EditFlag
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                        Exit Select
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The array grows by one element per recorded slot, so its length always
                        ' equals lngTargetCount.
                        ReDim Preserve arrOperationalList(lngTargetCount)
                        arrOperationalList(lngTargetCount) = lngLoop
                        lngTargetCount += 1
                        Exit Select
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ReDim Preserve arrOperationalList(lngTargetCount)
                        arrOperationalList(lngTargetCount) = lngLoop
                        lngTargetCount += 1
                        Exit Select
                    Case Else
                        Exit Select
                End Select
            Next

            '追加・削除処理
            If lngTargetCount > 0 Then
                ' Each source entry flagged Create, Update or Delete takes the next recorded slot
                ' in order. For example, destination flags None, Create, None, Delete at indices 2
                ' to 5 give slots 3 and 5. Source flags Create, Memory, Delete then write to 3 and
                ' 5 and return 2. Once every slot is filled, the remaining items are not moved.
                For Each objTarget In sourceList
                    ' Source items with Registered or any other unlisted flag are skipped and
                    ' consume no slot.
                    Select Case objTarget.EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                            Exit Select
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Leaving the loop here stops the walk once every recorded slot has
                            ' been used.
                            If lngSourceCount >= lngTargetCount Then Exit For
                            ' Passing the existing destination object makes ConvertItem overwrite
                            ' its fields, EditFlag included, rather than allocate a new item.
                            CTrack.ConvertItem(objTarget, objDest(arrOperationalList(lngSourceCount)), IsMonochrome)
                            lngSourceCount += 1
                            Exit Select
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                            Exit Select
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                            If lngSourceCount >= lngTargetCount Then Exit For
                            CTrack.ConvertItem(objTarget, objDest(arrOperationalList(lngSourceCount)), IsMonochrome)
                            lngSourceCount += 1
                            Exit Select
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If lngSourceCount >= lngTargetCount Then Exit For
                            CTrack.ConvertItem(objTarget, objDest(arrOperationalList(lngSourceCount)), IsMonochrome)
                            lngSourceCount += 1
                            Exit Select
                        Case Else
                            Exit Select
                    End Select
                Next
            End If
        End If

        ' Zero when no destination slot was found or no source item qualified.
        Return lngSourceCount

    End Function
#End Region

#Region "変換"
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfo

        ' A Nothing source returns Nothing and leaves any supplied dest unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' TrackSetting is always replaced with a new object because Nothing is passed, even
            ' when dest is a reused destination item.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, TrackCounter is not assigned. A reused dest
            ' therefore keeps whatever counter it already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    'トラックID
                    .TrackID = source.TrackCounter.TrackID
                    'トラック種別
                    .TrackType = source.TrackCounter.TrackType

                    'トータルカウンタリスト
                    Dim lngLoop As Integer = 0
                    ' Each counter list starts empty and gets one converted entry per source
                    ' entry, in the same order, so old and new counters never mix.
                    .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For lngLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(lngLoop), Nothing))
                    Next

                    'コピーカウンタリスト
                    .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For lngLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(lngLoop), Nothing))
                    Next

                    'プリントカウンタリスト
                    .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For lngLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(lngLoop), Nothing))
                    Next

                    'スキャン/ファックスカウンタリスト
                    .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For lngLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(lngLoop), Nothing))
                    Next

                    'トータル用紙サイズカウンタ
                    .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection

                    For lngLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(lngLoop), Nothing))
                    Next

                End With

            End If

            ' The edit flag goes through the shared helper rather than being copied, since the
            ' V345 and V67 enums are distinct types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' Copied whether or not a counter was present.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies identity, password and limit fields. TotalPrint, BwPrint and the other sub-objects
    ''' are written into the instances already held by dest, not replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, an instance created here is also handed back through the caller's
        ' variable.
        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest

            'トラックID
            .TrackID = source.TrackID
            'トラック種別
            .TrackType = source.TrackType
            'トラック名
            .TrackName = source.TrackName
            'トラック情報
            .TrackInfo = source.TrackInfo
            'トラックパスワード入力有効
            .EnableTrackPassword = source.EnableTrackPassword
            'トラックパスワード
            .TrackPassword = source.TrackPassword

            'トータルプリント
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'モノクロプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'フルカラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'フルカラーセンド
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '送信先アドレス上限
            With .BoxNumberLimit
                'ON/OFF
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                'ユーザー設定
                .Limit = source.BoxNumberLimit.Limit
                'Allowed on
                .LimitOn = source.BoxNumberLimit.LimitOn
                'Unlimited
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能制限
            With .FunctionLimit

                ' On a colour device, Copy, Scan and Print depend on both print flags. Colour
                ' print allowed gives All whatever the monochrome flag is, monochrome print alone
                ' gives BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint False
                ' with BwPrint.IsPrint True sets all three to BlackOnly.
                If IsMonochrome = False Then
                    'Copy/Scan/Print
                    'マスクフル・マスクフルはAll
                    'マスクモノ・マスクフルはBlack Only
                    'マスクフル・マスクモノはAll
                    'マスクモノ・マスクモノはOff
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'FaxSend/PrintSend
                    'FullColorSendAllowedがonならAll
                    'FullColorSendAllowedがoffならBlack Only
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                Else

                    'Copy
                    .EnableCopy2 = "All"

                    'Print
                    .EnablePrint2 = "All"

                    'PrintSend
                    .EnablePrintSend2 = "All"

                    'FaxSend/Scan
                    If source.ColorSend.IsSend Then
                        ' On a monochrome device only FaxSend and Scan follow ColorSend.IsSend.
                        ' Copy, Print and PrintSend above are always All.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End If

            End With

            'Custom Pattern
            With .CopyCustomPattern
                ' Both custom patterns are always disabled, since no V345 field feeds them.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count unchanged. The source is read directly, so it must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            'カウンタタイプ
            .CounterType = source.CounterType
            'カウント
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count one to one. As with ConvertTypeCounter, a new object is made
    ''' only when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            'サイズコード
            .SizeCode = source.SizeCode
            'カウント
            .Count = source.Count
        End With

        Return dest

    End Function
#End Region


End Class

End Namespace
