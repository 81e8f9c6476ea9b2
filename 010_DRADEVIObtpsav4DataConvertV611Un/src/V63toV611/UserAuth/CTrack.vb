' Converts user-authentication track records, meaning track settings plus their usage counters,
' from the V63 data objects into the V611 data objects. CreateCollection builds a new destination
' list by running each source item through ConvertItem. MoveCollection instead overwrites existing
' destination items flagged Appended or Modified, starting from a given index. ConvertItem hands
' the settings block to ConvertTrackSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome passes down unchanged and only alters
' output inside ConvertTrackSetting; all methods are Shared and keep no state between calls.
Option Strict On
Option Explicit On
Option Infer Off
Imports System
Imports System.Diagnostics

Namespace V63toV611.UserAuth
    ''' <summary>トラックカウンタ処理</summary>
    Public Class CTrack
        ''' <summary>変換後コレクションオブジェクトを生成</summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <param name="IsMonochrome">Monochrome※True/False※</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfoCollection
            ' Each source item is converted with Nothing as the target, so ConvertItem allocates a
            ' fresh V611 item. The result keeps the source order and count. A Nothing source item
            ' makes ConvertItem return Nothing, and that value is what gets passed to Add.
            Dim resultList As New DataObjectV611.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                resultList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            Return resultList
        End Function

        ''' <summary>変換後コレクションのオブジェクトに値設定する</summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <param name="destList">変換後データオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="IsMonochrome">Monochrome※True/False※</param>
        ''' <returns>移動の実行個数</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) As Integer
            ' These asserts only fire in Debug builds. In a Release build a Nothing destList fails
            ' at the first destList.Count access instead.
            Debug.Assert(Not sourceList Is Nothing)
            Debug.Assert(Not destList Is Nothing)
            Debug.Assert(0 <= intStartIndex)
            ' EditIndexList collects the destination indexes that may be overwritten, and
            ' EditRecCount is how many were found. PosIndex counts the source items actually
            ' written and becomes the return value.
            Dim EditIndex As Integer
            Dim EditIndexList() As Integer = Nothing
            Dim EditRecCount As Integer = 0
            Dim PosIndex As Integer = 0
            ' Returns 0 without touching destList when intStartIndex is past its last index,
            ' so a start beyond the final slot moves nothing.
            If intStartIndex < destList.Count Then
                ' Only destination slots flagged Appended or Modified become targets, and every
                ' other flag leaves its slot untouched. Example: flags [Registered, Appended,
                ' Modified, Appended] with intStartIndex 1 give EditIndexList {1, 2, 3} and
                ' EditRecCount 3. ReDim Preserve grows the array by one element per hit while
                ' keeping the indexes already stored.
                For EditIndex = intStartIndex To destList.Count - 1
                    Select Case destList(EditIndex).EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            '## ADD ##
                            ' 変換後アイテムが新規(Add)の場合
                            ReDim Preserve EditIndexList(EditRecCount)
                            EditIndexList(EditRecCount) = EditIndex
                            EditRecCount = EditRecCount + 1
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            '## Replace ##
                            ' 変換後アイテムが上書(Replace)の場合
                            ReDim Preserve EditIndexList(EditRecCount)
                            EditIndexList(EditRecCount) = EditIndex
                            EditRecCount = EditRecCount + 1
                    End Select
                Next
                ' With no eligible slot, the source list is never scanned and 0 is returned.
                If 0 < EditRecCount Then
                    Dim curItem As DataObjectV63.Device.UserAuth.CTrackInfo
                    ' Only source items flagged Appended, Registered or Modified are moved, and
                    ' items with other flags do not use up a slot. The nth qualifying item
                    ' overwrites destList(EditIndexList(n)). Example: with 3 slots, 5 qualifying
                    ' items stop after 3. With only 2 qualifying items, slots 1 and 2 are
                    ' overwritten, the third slot keeps its old contents, and 2 is returned.
                    For Each curItem In sourceList
                        Select Case curItem.EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once the EditRecCount slots are used up, the move stops. Items
                                ' are updated in place, so destList itself is never replaced.
                                If PosIndex >= EditRecCount Then Exit For
                                ' The function's return value is ignored because the existing
                                ' destination item is filled in place.
                                ConvertItem(curItem, destList(EditIndexList(PosIndex)), IsMonochrome)
                                PosIndex += 1
                        End Select
                    Next
                End If
            End If
            ' The result is the number of destination items overwritten and never exceeds
            ' EditRecCount.
            Return PosIndex
        End Function

        ''' <summary>1項目をコンバートする</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ(NULL時、自動的に作成)</param>
        ''' <param name="IsMonochrome">Monochrome※True/False※</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV63.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing, and any dest passed in is left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When a dest is supplied it is filled in place, so MoveCollection's existing list
            ' entries are updated rather than replaced.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.CTrackInfo
            End If
            Dim destTemp As DataObjectV611.Device.UserAuth.CTrackInfo = dest
            With destTemp
                ' トラック情報設定(CTrackSetting)クラス
                Dim trackSetting As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting = Nothing
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, trackSetting, IsMonochrome)
                ' トラックカウンタ(CTrackCounter)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intCnt1 As Integer = 0
                        ' Each of the source counter lists is read without a null check. Every
                        ' element becomes a new V611 counter in the same order. An empty list runs
                        ' zero iterations because the loop bound is Count - 1 = -1.
                        .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt1 = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt1), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt1 = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt1), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt1 = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt1), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt1 = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt1), Nothing))
                        Next
                        ' V3.5
                        .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt1 = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt1), Nothing))
                        Next
                    End With
                End If
                ' The two versions use separate EEditFlag enum types, so the flag is translated
                ' through Common.CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>トラック情報設定のコピーを行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ(NULL時、自動的に作成)</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks>ユーザー認証 BackUp</remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so an object created here is also written back into the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            End If
            ' source and each of its nested blocks (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit, FunctionLimit) are read without null checks. The matching blocks on
            ' dest are written through With without being created here, so they must already
            ' exist.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' トータル印刷枚数制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' モノクロ印刷枚数制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' フルカラー印刷枚数制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' フルカラー送信可/不可
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' 格納ボックス制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' 機能制限設定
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
                    ' V4.0
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' Scan and fax-send restrictions are copied unchanged whatever IsMonochrome
                    ' is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>1項目をコンバートする</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ(NULL時、自動的に作成)</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            ' CTrack's own callers pass Nothing here, so each call allocates a new counter. source
            ' must not be Nothing because its fields are read directly.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>1項目をコンバートする</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ(NULL時、自動的に作成)</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            ' As with ConvertTypeCounter, a Nothing dest is replaced with a new object and
            ' returned through the ByRef parameter. source must be non-null.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
