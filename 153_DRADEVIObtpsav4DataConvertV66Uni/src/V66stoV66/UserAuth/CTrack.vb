' Converts user-authentication track records from the DataObjectV66s model into the DataObjectV66
' model. CreateCollection builds a new destination collection by passing every source item through
' ConvertItem. MoveCollection instead overwrites destination items that are already flagged
' Modified or Deleted. ConvertItem hands the settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through
' CCommon.GetEditFlag. IsMonochrome is passed down unchanged and is read only in
' ConvertTrackSetting, where it changes three function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66s
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66stoV66.Common
Namespace V66stoV66.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions and keeps no state, so calls can be made in any
    ''' order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <remarks>後々移動可能性あり</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' Always a new collection, so the caller's existing destination data is never touched.
            Dim retItemList As New v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' Items are converted in source order, so the result has the same order and count; an
            ' empty source gives an empty collection.
            For Each srcItem As v4.DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a fresh object; a Nothing source
                ' item would add Nothing to the list.
                retItemList.Add(CTrack.ConvertItem(srcItem, Nothing, IsMonochrome))
            Next srcItem
            Return retItemList
        End Function

        ''' <summary>
        ''' コレクション移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移動件数</returns>
        ''' <remarks>後々移動可能性あり</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66s.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim intIdx As Integer
            Dim intCopyCount As Integer = 0
            Dim intMoveCount As Integer = 0
            ' Grows by one element per matching slot and stays Nothing when no destination item
            ' qualifies.
            Dim intCopyItems() As Integer = Nothing

            With destList
                ' A start index past the last destination item skips all work, and the function
                ' returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intIdx = intStartIndex To .Count - 1
                        ' Empty Case branches fall out of the Select to the recording lines below,
                        ' while Case Else skips the item; only Modified and Deleted destination
                        ' items become reusable slots.
                        Select Case .Item(intIdx).EditFlag
                            Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified           '変更
                            Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted           '削除
                            Case Else
                                Continue For
                        End Select
                        ' For example, destination flags [Registered, Modified, Deleted, Modified]
                        ' with start index 1 give intCopyItems = {1, 2, 3} and intCopyCount = 3.
                        ReDim Preserve intCopyItems(intCopyCount)
                        intCopyItems(intCopyCount) = intIdx
                        intCopyCount += 1
                    Next intIdx
                    If intCopyCount > 0 Then
                        Dim srcList As v4.DataObjectV66s.Device.UserAuth.CTrackInfo
                        ' Qualifying source items fill the collected slots in order; Select Case
                        ' takes the first matching branch, so a Registered source item is handled
                        ' by the first Case.
                        For Each srcList In sourceList
                            Select Case srcList.EditFlag
                                Case v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified  '無し・追加・変更
                                    ' Checked before converting, so with 3 slots and 5 qualifying
                                    ' source items only the first 3 are written and 3 is returned.
                                    ' With fewer source items, the remaining slots keep their old
                                    ' contents.
                                    If intMoveCount >= intCopyCount Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' returned reference is not needed; the item stays at the same
                                    ' position in destList.
                                    CTrack.ConvertItem(srcList, .Item(intCopyItems(intMoveCount)), IsMonochrome)
                                    intMoveCount += 1
                                ' Deleted source items are skipped without using up a slot.
                                Case v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted                '削除
                                Case v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered        'メンテナンス
                            End Select
                        Next
                    End If
                End If
            End With

            ' Counts only the slots actually overwritten, never more than intCopyCount.
            Return intMoveCount
        End Function
        ''' <summary>
        ''' アイテム変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66s.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing, and dest is left untouched.
            If source Is Nothing Then Return Nothing
            ' CreateCollection passes Nothing here and gets a new object; MoveCollection passes an
            ' existing item, which is updated and returned.
            If dest Is Nothing Then dest = New v4.DataObjectV66.Device.UserAuth.CTrackInfo
            Dim intIdx As Integer
            With dest
                ' Always builds a new settings object, replacing whatever dest held before.
                .TrackSetting = v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, a reused dest keeps its previous TrackCounter
                ' instead of having it cleared.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIdx = 0
                        '累積件数
                        .TotalCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list leaves an empty destination list.
                        For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIdx), Nothing))
                        Next intIdx

                        'COPY件数
                        .CopyCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIdx), Nothing))
                        Next intIdx

                        'PRINT件数
                        .PrintCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIdx), Nothing))
                        Next intIdx

                        'SCAN/FAXカウンタ
                        .ScanFaxCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIdx), Nothing))
                        Next intIdx

                        '累積用紙サイズカウンタ
                        .TotalSizeCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(v4.DataConvertV66.UnityToUnity.V66stoV66.UserAuth.CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIdx), Nothing))
                        Next intIdx
                    End With
                End If
                ' The two models use separate EEditFlag enums, so the value is translated rather
                ' than assigned directly.
                .EditFlag = v4.DataConvertV66.UnityToUnity.V66stoV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' トラック設定
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly created settings object is also handed back through the
            ' caller's variable, not only through the return value.
            If dest Is Nothing Then dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            '変換
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                '累積PRINT枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'Black印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Full Color印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '原稿カラー
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'BOX数制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' all four values stay as they were in the source.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '機能ごとの排他制御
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

                    'V61N以降用設定
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' In monochrome mode "BlackOnly" becomes "All", so EnableCopy2 =
                        ' "BlackOnly" ends up as "All". Any other string is copied as is, and the
                        ' same rule applies to the print and print-send values.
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

                    ' These two values are copied whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, creating dest when it is Nothing. dest
        ''' is ByRef, so the caller's variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and its count into dest, creating dest when it is Nothing and
        ''' returning it both ByRef and as the result.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
