' Converts user-authentication track data from the V345 data objects into their V72 counterparts.
' CreateCollection builds a new V72 collection by running ConvertItem on every source item, while
' MoveCollection writes source items over existing V72 items in place. ConvertItem hands the
' settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down from the collection methods to
' ConvertTrackSetting, where it decides how the function limits are derived.
Option Strict Off
Option Explicit On

Namespace V345toV72.UserAuth
''' <summary>
''' Holds no fields and every member is Shared, so the methods keep no state between calls and can
''' be called in any order.
''' </summary>
Public Class CTrack

    ''' <summary>
    '''リストを生成します
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー先</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' One entry is added per source item, in source order, so an empty sourceList gives an
        ' empty collection.
        Dim colDestItem As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DataObjectV345.Device.UserAuth.CTrackInfo

        For Each sourceItem In sourceList
            ' Passing Nothing as dest makes ConvertItem build a new V72 item instead of
            ' overwriting one.
            colDestItem.Add(CTrack.ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return colDestItem

    End Function

    ''' <summary>
    '''リストを移動します
    ''' </summary>
    ''' <param name="sourceList">移動元</param>
    ''' <param name="destList">移動先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>操作したアイテム数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        ' intArrayIndex collects the destList positions that may be overwritten and intMod counts
        ' them; intModCount counts the slots actually filled, starts at 0 and is the return value.
        Dim intIndex As Integer
        Dim intArrayIndex() As Integer = Nothing
        Dim intMod As Integer = 0
        Dim intModCount As Integer

        With destList

            ' Nothing is moved unless the start index is at or before the last item, so a start index past
            ' the last item returns 0.
            If intStartIndex < .Count Then

                ' Only items from intStartIndex onward whose flag is Appended or Modified become
                ' target slots, kept in ascending index order.
                For intIndex = intStartIndex To .Count - 1

                    Select Case .Item(intIndex).EditFlag

                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' ReDim Preserve grows the array by one slot per match and keeps the
                            ' indices already stored.
                            ReDim Preserve intArrayIndex(intMod)
                            intArrayIndex(intMod) = intIndex
                            intMod += 1

                    End Select

                Next

                If intMod > 0 Then

                    Dim sourceItem As DataObjectV345.Device.UserAuth.CTrackInfo

                    ' Qualifying source items fill the target slots in order: with destList of 5
                    ' items, start 2, and items 2 and 4 Appended or Modified, slots {2, 4} are
                    ' collected; if three source items qualify, the first two overwrite items 2
                    ' and 4 and the method returns 2.
                    For Each sourceItem In sourceList

                        Select Case sourceItem.EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is filled, so extra source items
                                ' are ignored; if fewer source items qualify, the remaining slots
                                ' are left untouched.
                                If intModCount >= intMod Then Exit For
                                ' ConvertItem writes into the existing destList object, so its
                                ' return value is not needed and the item keeps its position in
                                ' the list.
                                CTrack.ConvertItem(sourceItem, .Item(intArrayIndex(intModCount)), IsMonochrome)
                                intModCount += 1
                        End Select

                    Next

                End If

            End If

        End With

        Return intModCount

    End Function

    ''' <summary>
    ''' アイテムを生成します
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing without touching dest.
        If source Is Nothing Then
            Return Nothing
        End If

        ' Without a target, a fresh item is built; otherwise the given item is filled in place.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Nothing is passed, so TrackSetting is always replaced by a newly built object;
            ' source.TrackSetting must not be Nothing.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter is not assigned, so an item
            ' overwritten from MoveCollection keeps its earlier counters.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim index As Integer = 0
                    ' Each counter list is rebuilt from scratch, one converted entry per source
                    ' entry in the same order; the source lists must exist, and an empty one gives
                    ' an empty list.
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                    Next

                End With
            End If

            ' The V345 edit flag is mapped to the V72 value by Common.CCommon.GetEditFlag rather
            ' than copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証トラック基本設定
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a new setting created here also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            'トラックID
            .TrackID = source.TrackID

            .TrackType = source.TrackType
            'トラック名
            .TrackName = source.TrackName

            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword

            .TrackPassword = source.TrackPassword

            'Total Print
            With .TotalPrint
                ' The sub-objects such as TotalPrint, BwPrint and FunctionLimit are written into,
                ' not created, so they must already exist on both source and dest.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Black&White Print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'Color Print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'ColorSend
            .ColorSend.IsSend = source.ColorSend.IsSend

            'BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'Function Limit
            With .FunctionLimit
                ' For a colour device the copy, scan and print limits follow the print
                ' permissions: ColorPrint.IsPrint gives All, else BwPrint.IsPrint gives BlackOnly,
                ' else Off; for example, ColorPrint off and BwPrint on gives BlackOnly for all
                ' three.
                If Not IsMonochrome Then
                    If source.ColorPrint.IsPrint Then
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        End If
                    Else
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                    End If

                    ' The send limits follow only ColorSend.IsSend: All when set, BlackOnly
                    ' otherwise, so sending is never turned Off.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device copy, print and print-send are always All, and only
                    ' fax send and scan depend on ColorSend.IsSend.
                    .EnableCopy2 = "All"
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

            ' No source value feeds the custom patterns, so both are always disabled whatever the
            ' source holds.
            With .CopyCustomPattern
                '' Vは１設定のみ対応
                .IsEnable = False
            End With

            With .ScanCustomPattern
                '' Vは１設定のみ対応
                .IsEnable = False
            End With


        End With

        Return dest

    End Function

    ''' <summary>
    ''' タイプカウンタを生成します
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

        ' Creates the counter when dest is Nothing, as every call from ConvertItem does, then
        ' copies the type and count.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' サイズカウンタを生成します
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter, copying the size code and count into a new or given
        ' size counter.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
