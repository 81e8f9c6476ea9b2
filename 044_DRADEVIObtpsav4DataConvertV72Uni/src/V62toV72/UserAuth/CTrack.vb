' Converts V62 track records (a per-track setting plus optional usage counters) into V72 objects,
' copying field by field. CreateCollection builds a new destination list by calling ConvertItem
' with no target for each source entry. MoveCollection instead overwrites existing destination
' entries flagged Appended or Modified, pairing them in order with source entries. ConvertItem
' passes settings to ConvertTrackSetting and each counter element to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome only affects the copy, print and print-send options in
' ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V62toV72.Common
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Namespace V62toV72.UserAuth
''' <summary>
''' カウンター情報変換クラス
''' </summary>
''' <remarks>カウンター情報公開クラス(ローカル)</remarks>
Public Class CTrack
    ''' <summary>
    '''   リスト情報の作成を行います
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー後クラス</returns>
    Public Shared Function CreateCollection(sourceList As SrcUserAuth.CTrackInfoCollection _
                                            , ByVal IsMonochrome As Boolean) As CTrackInfoCollection

        ' Each entry is converted with Nothing as the target, so every element is a new object. A
        ' Nothing source entry makes ConvertItem return Nothing, and that value is passed to Add
        ' as is.
        Dim ret As New CTrackInfoCollection
        For Each sourceInfo As SrcUserAuth.CTrackInfo In sourceList
            ret.Add(ConvertItem(sourceInfo, Nothing, IsMonochrome))
        Next

        Return ret

    End Function

    ''' <summary>
    '''   リストの移行処理を行います
    ''' </summary>
    ''' <param name="sourceList">移行元</param>
    ''' <param name="destList">移行先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    Public Shared Function MoveCollection(sourceList As SrcUserAuth.CTrackInfoCollection _
                                           , ByRef destList As CTrackInfoCollection _
                                           , ByVal intStartIndex As Integer _
                                           , ByVal IsMonochrome As Boolean) As Integer

        ' Holds destination indexes that may be overwritten. The array grows by one slot per match
        ' through ReDim Preserve, so it stays Nothing when no entry matches.
        Dim intEditIndexes As Integer() = Nothing
        Dim intEditIndexCount As Integer = 0
        Dim intEditCount As Integer = 0
        ' If the start index is at or past the end of destList, nothing is changed and 0 is
        ' returned.
        If intStartIndex < destList.Count Then
            '編集情報がある項目のIndexを取得
            For i As Integer = intStartIndex To destList.Count - 1
                ' Only Appended or Modified destination entries become targets; others are
                ' skipped. Example: from start index 2, flags [Registered, Modified, Appended] at
                ' indexes 2, 3 and 4 give intEditIndexes = {3, 4}.
                Select Case destList(i).EditFlag
                    Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve intEditIndexes(intEditIndexCount)
                        intEditIndexes(intEditIndexCount) = i
                        intEditIndexCount = intEditIndexCount + 1
                End Select
            Next

            If intEditIndexCount > 0 Then
                ' Source entries whose flag matches this Case are assigned to the collected
                ' targets in list order, and other source entries are skipped.
                For Each sourceInfo As SrcUserAuth.CTrackInfo In sourceList
                    Select Case sourceInfo.EditFlag
                        Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Deleted
                            ' Stops once every target has been filled, so extra source entries are
                            ' ignored. Example: three matching source entries and two targets
                            ' overwrite indexes 3 and 4, and the function returns 2.
                            If intEditCount >= intEditIndexCount Then Exit For
                            ' The existing destination object is passed in and filled in place, so
                            ' the returned reference is not needed here.
                            ConvertItem(sourceInfo, destList.Item(intEditIndexes(intEditCount)), IsMonochrome)
                            intEditCount = intEditCount + 1
                    End Select
                Next
            End If
        End If

        ' The result is the number of destination entries overwritten, between 0 and the number of
        ' targets found.
        Return intEditCount

    End Function


    ''' <summary>
    ''' 個別移行処理
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後クラス</returns>
    Public Shared Function ConvertItem(source As SrcUserAuth.CTrackInfo _
                                       , ByVal dest As CTrackInfo _
                                       , ByVal IsMonochrome As Boolean) As CTrackInfo
        ' A Nothing source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' dest is ByVal, so a newly created object reaches the caller only through the return
        ' value.
        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        With dest
            ' Nothing is passed as the target, so a new settings object always replaces any
            ' setting dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter()
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    'カウンタ情報
                    Dim intIndex As Integer = 0
                    ' Each counter list is rebuilt from scratch, which discards earlier entries.
                    ' The index loops keep the source element order.
                    .TotalCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag rather than a direct copy, because
            ' the source and destination flags are different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With


        Return dest
    End Function


    ''' <summary>
    ''' トラック設定情報の移行処理
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後クラス</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting _
                                               , ByRef dest As CTrackSetting _
                                               , ByVal IsMonochrome As Boolean) As CTrackSetting
        ' dest is ByRef, so a newly created object is also stored in the caller's variable when a
        ' variable is passed.
        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Values are written into the sub-objects dest already holds; no new TotalPrint,
            ' BwPrint or similar objects are created here.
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

            ' Only the IsSend value of ColorSend is carried over.
            .ColorSend.IsSend = source.ColorSend.IsSend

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
                ' For a non-monochrome target, the three options are copied unchanged.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' For a monochrome target, "BlackOnly" becomes "All" and any other value is
                    ' copied as is. For example, EnableCopy2 = "BlackOnly" yields "All". The same
                    ' rule is applied separately to each of the three options.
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

                ' Scan and fax-send options are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' トラックカウンター情報の移行処理
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後クラス</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter _
                                              , ByRef dest As CTypeCounter) As CTypeCounter
        ' Only CounterType and Count are copied. When a target is supplied, it is updated in place
        ' and returned.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With


        Return dest
    End Function



    ''' <summary>
    ''' トラックカウンター(総面数)の移行処理
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー後クラス</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter _
                                              , ByRef dest As CSizeCounter) As CSizeCounter

        ' Same pattern as ConvertTypeCounter, keyed by SizeCode: a target is created only when
        ' none is given, and its SizeCode and Count are overwritten.
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
