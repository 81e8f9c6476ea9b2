' Converts user-authentication track data from the V50 data objects into the V72 ones, with a flag
' saying whether the target device is monochrome. CreateCollection builds a new V72 list.
' MoveCollection instead writes converted items over existing V72 entries whose edit flag is
' Appended or Modified. Both go through ConvertItem, which builds the track setting with
' ConvertTrackSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter. All
' methods are Shared and keep no state between calls, and the monochrome flag only affects the
' function-limit part of the track setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V50toV72.UserAuth
Public Class CTrack

#Region "◆ Unity版定義 ◆"
    ''' <summary>
    ''' ユーザー認証：トラック情報（リスト）生成
    ''' </summary>
    ''' <param name="sourceList">変換元トラック情報リスト</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>変換したトラック情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' Each source item gets a fresh V72 item because ConvertItem is given no destination, so
        ' the result keeps the count and order of sourceList.
        Dim returnList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

        For Each SourceItem As CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing entry, and that result is passed to Add as
            ' is.
            returnList.Add(ConvertItem(SourceItem, Nothing, IsMonochrome))
        Next

        Return returnList

    End Function

    ''' <summary>
    ''' ユーザー認証：トラック情報各項目リスト設定・変換
    ''' </summary>
    ''' <param name="sourceList">変換元トラック情報リスト</param>
    ''' <param name="destList">変換先トラック情報リスト</param>
    ''' <param name="intStartIndex">変換開始インデックス</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks>データ新規作成はcreate、既存にコピーはこっち</remarks>
    Public Shared Function MoveCollection(
                    ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection,
                    ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        ' arrayCount counts the writable destination slots, arrayIndex holds their positions, and
        ' jj counts the items actually written and becomes the return value.
        Dim arrayCount As Integer = 0
        Dim arrayIndex() As Integer = Nothing
        Dim ii As Integer
        Dim jj As Integer = 0

        With destList
            ' Only destination items from intStartIndex onward are scanned. If intStartIndex is
            ' not below Count, nothing is converted and 0 is returned.
            If intStartIndex < .Count Then

                For ii = intStartIndex To .Count - 1
                    Select Case .Item(ii).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The index array grows by one element per matching slot, and Preserve
                            ' keeps the positions already stored.
                            ReDim Preserve arrayIndex(0 To arrayCount)
                            arrayIndex(arrayCount) = ii     '要素バックアップ
                            arrayCount += 1

                    End Select
                Next

                ' If no Appended or Modified slot was found, the source list is never read and 0
                ' is returned.
                If arrayCount > 0 Then
                    For Each SourceItem As CTrackInfo In sourceList

                        ' Source items are paired with the recorded slots in order: the n-th
                        ' source item flagged Appended, Modified or Registered overwrites the n-th
                        ' recorded slot, and items with any other flag are skipped without using a
                        ' slot. Example: slots recorded at 2 and 4, with source flags Registered,
                        ' another flag, Appended, Modified, put source 0 into item 2 and source 2
                        ' into item 4. The fourth source item then finds jj = 2 and the loop ends.
                        Select Case SourceItem.EditFlag
                            Case CEnumDefine.EEditFlag.Appended, _
                                CEnumDefine.EEditFlag.Modified, _
                                CEnumDefine.EEditFlag.Registered

                                ' Source items beyond the available slots are dropped, never
                                ' appended.
                                If jj >= arrayCount Then Exit For
                                ' The destination item is a reference, so ConvertItem fills it in
                                ' place and its return value is not needed here.
                                ConvertItem(SourceItem, .Item(arrayIndex(jj)), IsMonochrome)
                                jj += 1

                        End Select
                    Next
                End If
            End If
        End With

        ' The result is the number of slots overwritten, never more than arrayCount.
        Return jj

    End Function

    ''' <summary>
    ''' ユーザー認証：トラック情報変換（個別）
    ''' </summary>
    ''' <param name="source">変換元トラック情報</param>
    ''' <param name="dest">変換先トラック情報</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>変換したトラック情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing back, and a supplied dest is then left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' Without a target a new one is created; otherwise the caller's object is filled and
        ' returned.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
        End If

        With dest

            ' TrackSetting is always replaced by a newly built object rather than updated on the
            ' existing dest.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)


            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If Not source.TrackCounter Is Nothing Then

                ' A new counter object replaces any existing one, and all five lists are rebuilt
                ' from scratch, so no entries from an earlier conversion remain.
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim intCnt As Int32 = 0

                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each list is copied entry by entry in the same order. An empty source list
                    ' gives an empty list, and the source lists must not be Nothing because Count
                    ' is read directly.
                    For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection

                    For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag because source and destination use
            ' different EEditFlag enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証：トラック設定情報変換
    ''' </summary>
    ''' <param name="source">変換元トラック設定情報</param>
    ''' <param name="dest">変換先トラック設定情報</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>変換したトラック設定情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so when it is Nothing the caller's variable also receives the new object.
        ' source must not be Nothing, since its fields are read without a check.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested limit objects on dest are written through, not created, so they must
            ' already exist on dest.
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

            ' Only the send permission is taken over for colour send.
            .ColorSend.IsSend = source.ColorSend.IsSend

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload


                ' On a colour device the three copy and print settings are copied unchanged.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device a "BlackOnly" restriction becomes "All", because
                    ' black is the only output such a device has. Any other value is copied; for
                    ' example, EnableCopy2 "BlackOnly" gives "All".
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' Scan and fax-send settings are copied as they are, whatever the monochrome flag
                ' says.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Custom copy and scan patterns take no value from the source and are always switched
            ' off in the result.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証：トラック別カウンター情報変換
    ''' </summary>
    ''' <param name="source">変換元トラック別カウンター情報</param>
    ''' <param name="dest">変換先トラック別カウンター情報</param>
    ''' <returns>変換したトラック別カウンター情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

        ' Callers in this class pass Nothing, so a new counter is created each time. Because dest
        ' is ByRef, a caller's variable can receive the new object.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
        End If

        ' Only the counter type and its count are copied.
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証：サイズ別カウンター情報変換
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンター情報</param>
    ''' <param name="dest">変換先サイズ別カウンター情報</param>
    ''' <returns>変換したサイズ別カウンター情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
        ' type.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
