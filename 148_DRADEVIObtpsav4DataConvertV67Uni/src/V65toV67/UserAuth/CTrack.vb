' Converts user-authentication track data from the V65 object model to the V67 model.
' CreateCollection builds a new V67 collection with one converted item for each source item.
' MoveCollection instead writes source items over selected entries that already exist in the
' destination. Both go through ConvertItem, which copies the track setting with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag is passed down unchanged, and only ConvertTrackSetting
' acts on it; all members are Shared and keep no state between calls.
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V65toV67.UserAuth
Public Class CTrack
#Region "Public Methods"
    ''' <summary>
    ''' CTrackInfoCollectionを作成します
    ''' </summary>
    ''' <param name="sourceList">移行元のCTrackInfoCollection</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>移行先のCTrackInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V65.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V67.Device.UserAuth.CTrackInfoCollection
        ' Each call builds a fresh collection. Passing Nothing as dest makes ConvertItem create a
        ' new CTrackInfo for every item, so source order and count are kept, and an empty source
        ' gives an empty collection.
        Dim destList As V67.Device.UserAuth.CTrackInfoCollection = New V67.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem As V65.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionを移行します
    ''' </summary>
    ''' <param name="sourceList">移行元のCTrackInfoCollection</param>
    ''' <param name="destList">移行先のCTrackInfoCollection</param>
    ''' <param name="intStartIndex">移行開始インデックス</param>
    ''' <param name="IsMonochrome">モノクロ機フラグ</param>
    ''' <returns>次回移行開始インデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V65.Device.UserAuth.CTrackInfoCollection, ByRef destList As V67.Device.UserAuth.CTrackInfoCollection, _
                                 ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim count As Integer = 0
        Dim targetIndex() As Integer = Nothing
        Dim targetCount As Integer = 0


        '移行先の項目リストをスキャンし、移行元リストとのインデックス対応表を作成
        With destList
            ' Nothing is moved and 0 is returned unless intStartIndex is at most Count - 1. With 5
            ' entries, a start of 5 or more does nothing.
            If intStartIndex <= (.Count - 1) Then '継続移行で、かつ移行不要の場合は何もしない
                ' Only entries from intStartIndex onward are looked at, and only those flagged
                ' Appended or Modified become targets. Earlier entries and entries with other
                ' flags are never written.
                For i = intStartIndex To (.Count - 1)
                    Select Case (destList(i).EditFlag)
                        Case V67.Device.Common.CEnumDefine.EEditFlag.Appended, V67.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match and keeps the indexes already
                            ' stored. It stays Nothing when nothing matches, which the targetCount
                            ' check below guards against.
                            ReDim Preserve targetIndex(targetCount)
                            targetIndex(targetCount) = i
                            targetCount += 1
                    End Select
                Next

                If targetCount > 0 Then
                    '移行元の項目リストをスキャン
                    For Each sourceItem As V65.Device.UserAuth.CTrackInfo In sourceList
                        ' Items are paired by position only: the k-th source item with flag None,
                        ' Unregistered or Update fills the k-th collected destList entry. Once
                        ' every slot is filled, the remaining items are not moved.
                        Select Case sourceItem.EditFlag
                            ' Example: with targetIndex = {2, 4}, a first source item flagged
                            ' Registered fills destList(2), and an item with another flag is
                            ' skipped. A later Modified item fills destList(4), the next matching
                            ' item hits the count check and ends the loop, and 2 is returned.
                            Case V65.Device.Common.CEnumDefine.EEditFlag.Registered, V65.Device.Common.CEnumDefine.EEditFlag.NotRegistered, V65.Device.Common.CEnumDefine.EEditFlag.Modified
                                'コンバート
                                If count >= targetCount Then Exit For
                                ' The existing destination object is passed in and filled in
                                ' place, so the returned reference is not needed and the slot
                                ' keeps the same object.
                                ConvertItem(sourceItem, destList.Item(targetIndex(count)), IsMonochrome)
                                'カウントアップ
                                count += 1
                        End Select

                    Next
                End If
            End If
        End With
        ' The result is the number of destination entries overwritten, from 0 up to targetCount.
        Return count
    End Function

    Public Shared Function ConvertItem(ByVal source As V65.Device.UserAuth.CTrackInfo, ByVal dest As V67.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V67.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves dest untouched, while a Nothing dest gets a
        ' new instance.
        If (source Is Nothing) Then Return Nothing
        If (dest Is Nothing) Then dest = New V67.Device.UserAuth.CTrackInfo
        With dest
            ' Nothing is passed as the target, so TrackSetting is always replaced by a new object,
            ' even when dest already had one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' With no source counter, dest keeps whatever TrackCounter it already held; otherwise
            ' a new counter replaces it.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New V67.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each of the five counter lists is replaced by a new collection, filled in
                    ' source order with newly created counter objects. Earlier contents of dest's
                    ' lists are dropped.
                    .TotalCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V67.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The V65 and V67 EEditFlag enums are separate types, so the flag is mapped through
            ' GetEditFlag instead of being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As V65.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As V67.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
                                        As V67.Device.UserAuth.Parameter.CTrackSetting
        'Nothingの場合はインスタンス作成
        If (dest Is Nothing) Then dest = New V67.Device.UserAuth.Parameter.CTrackSetting

        With dest
            ' Identity, name and password fields are copied as they are, with no checks or
            ' changes.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' The nested groups are filled through With blocks and are never created here. Both
            ' source and dest must already hold TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit and FunctionLimit objects.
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
                ' On a colour device the three settings are copied unchanged. On a monochrome
                ' device only the value "BlackOnly" is changed: for example, EnablePrint2 =
                ' "BlackOnly" becomes "All", and any other value is copied as is.
                If Not IsMonochrome Then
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
                ' Scan and fax send settings are copied unchanged whether or not the device is
                ' monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function


    Public Shared Function ConvertTypeCounter(ByVal source As V65.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As V67.Device.UserAuth.Parameter.CTypeCounter) As V67.Device.UserAuth.Parameter.CTypeCounter

        'Nothingの場合はインスタンス作成
        If (dest Is Nothing) Then dest = New V67.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' A plain field copy: source must not be Nothing, and an existing dest is overwritten
            ' and returned.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As V65.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As V67.Device.UserAuth.Parameter.CSizeCounter) As V67.Device.UserAuth.Parameter.CSizeCounter

        'Nothingの場合はインスタンス作成
        If (dest Is Nothing) Then dest = New V67.Device.UserAuth.Parameter.CSizeCounter

        With dest
            ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

End Class
End Namespace
