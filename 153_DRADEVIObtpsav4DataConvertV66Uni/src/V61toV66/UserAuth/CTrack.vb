' Converts user-authentication tracking records, which are per-track settings plus usage counters,
' from the V61 data-object model into the V66 model. CreateCollection builds a new V66 collection,
' one converted item per source item. MoveCollection instead overwrites existing destination items
' flagged Appended or Modified, pairing them in order with eligible source items. Both paths go
' through ConvertItem, which calls ConvertTrackSetting for the settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. IsMonochrome is passed down only to change how three
' colour-related function limits are mapped.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4

Namespace V61toV66.UserAuth
    ''' <summary>
    ''' All members are Shared and the class holds no state, so calls are independent of each other.
    ''' </summary>
    Public Class CTrack

#Region "Method"

        ''' <summary>コレクションの生成</summary>
        ''' <param name="sourceList">変更元のコレクション</param>
        ''' <returns>コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection _
                                               , ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
            Dim result As New DataObjectV66.Device.UserAuth.CTrackInfoCollection

            For Each mItem As DataObjectV61.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new item. A Nothing source
                ' item comes back as Nothing and is still added, so the result keeps the count and
                ' order of sourceList.
                result.Add(ConvertItem(mItem, Nothing, IsMonochrome))
            Next

            Return result
        End Function

        ''' <summary>アイテムをコピーする。</summary>
        ''' <param name="sourceList">ソースコレクション</param>
        ''' <param name="destList">結果コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピーしたアイテム数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection _
                                             , ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim mSeekIndex As Integer
            ' Holds the destination indexes that may be overwritten, in ascending order. It grows
            ' one slot at a time through ReDim Preserve, and mSeekIndex counts the filled slots.
            Dim mArrIndex() As Integer = Nothing

            mSeekIndex = 0
            Dim mSeekSource As Integer = 0

            'コピー先の調査
            With destList
                ' If intStartIndex is past the last index, which includes an empty destList,
                ' nothing is scanned and the function returns 0.
                If (intStartIndex <= (.Count - 1)) Then
                    For i = intStartIndex To .Count - 1
                        Select Case CType(.Item(i), DataObjectV66.Device.UserAuth.CTrackInfo).EditFlag
                            ' Only Appended or Modified destination items become targets. Items
                            ' with any other flag are never overwritten.
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve mArrIndex(mSeekIndex)
                                mArrIndex(mSeekIndex) = i
                                mSeekIndex = mSeekIndex + 1
                            Case Else
                        End Select
                    Next

                    ' Example: destList has 5 items, intStartIndex is 1, and items 2 and 4 are
                    ' Appended. Then mArrIndex is {2, 4} and mSeekIndex is 2.
                    If mSeekIndex > 0 Then
                        For Each s As DataObjectV61.Device.UserAuth.CTrackInfo In sourceList
                            Select Case s.EditFlag
                                ' Source items with other flags are skipped and do not use up a
                                ' destination slot.
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every eligible destination slot has been filled.
                                    ' Any remaining source items are ignored.
                                    If mSeekSource >= mSeekIndex Then Exit For
                                    ' Passing the existing destination object makes ConvertItem
                                    ' write into it in place, so the return value is not needed.
                                    ' The destination's EditFlag is also replaced by the one
                                    ' mapped from the source.
                                    ConvertItem(s, .Item(mArrIndex(mSeekSource)), IsMonochrome)
                                    mSeekSource = mSeekSource + 1
                            End Select
                        Next

                    End If
                End If
            End With

            ' Returns the number of source items copied, from 0 up to mSeekIndex. Example: with
            ' slots {2, 4} and source flags Registered, Modified, Registered, the first two go to
            ' items 2 and 4, the third is ignored, and 2 is returned.
            Return mSeekSource
        End Function

        ''' <summary>項目を設定する。</summary>
        ''' <returns>項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CTrackInfo _
                                          , ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo _
                                          , ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
            Dim i As System.Int32

            ' A Nothing source returns Nothing and leaves any supplied dest unchanged.
            If (source Is Nothing) Then Return Nothing

            ' When dest is supplied, its fields are overwritten rather than copied to a new
            ' object.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo

            With dest
                ' Nothing is always passed here, so dest gets a new setting object instead of
                ' reusing its current one. source.TrackSetting is read without a Nothing check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was. For a
                ' reused dest this keeps its previous counters.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each counter list is rebuilt from empty rather than merged, so it
                        ' matches the source list in count and order.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' Set after the nested data. The V61 flag is translated through
                ' Common.CCommon.GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>トラック設定を設定する。</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing=作成する)</param>
        ''' <returns>トラック設定</returns>
        ''' <remarks>注意：EditFlagの設定はしません</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable receives the new object in it.
            ' ConvertItem passes Nothing directly, so only the return value matters there.
            If (dest Is Nothing) Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The sub-objects of dest, such as TotalPrint and BwPrint, are written into rather
                ' than created here. They must therefore already exist on dest, and the matching
                ' source sub-objects must be non-Nothing.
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
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Example: an EnableCopy2 of "BlackOnly" stays "BlackOnly" when IsMonochrome
                    ' is False and becomes "All" when it is True. The match is an exact string
                    ' comparison, and every other value is copied unchanged.
                    If IsMonochrome = False Then 'カラー機であれば、そのまま設定
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2                         'section502
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2                       'section503
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2               'section504
                    Else
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then '「黒のみ」を「設定可」に置き換える
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2                     'section502
                        End If

                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then '「黒のみ」を「設定可」に置き換える
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2                   'section503
                        End If

                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then '「黒のみ」を「設定可」に置き換える
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax-send limits are copied the same way whether or not the device
                    ' is monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2                         'section506
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2                         'section511
                End With
            End With

            Return dest
        End Function

        ''' <summary>タイプカウンターを設定する</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing=作成する)</param>
        ''' <returns>タイプカウンター</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Every caller in this class passes Nothing, so each converted counter is a new object
            ' holding the source's CounterType and Count.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>サイズカウンターを設定する</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing=作成する)</param>
        ''' <returns>サイズカウンター</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but copies SizeCode and Count. source is read without
            ' a Nothing check, so a Nothing entry in a size list would fail here.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
