' Converts V71 track (account) records into V52 ones, either into a new collection or into
' existing slots of a V52 collection. CreateCollection and MoveCollection both hand each record to
' ConvertItem. ConvertItem builds the track setting through ConvertTrackSetting, rebuilds the five
' counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. IsMonochrome together with the BulkFunctionConvertTrueIsColor option
' decides whether an "All" copy, print or print-send limit is narrowed to "BlackOnly". Every other
' setting is copied field by field.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV52.UserAuth
    ''' <version>17.09.0</version>
    Public Class CTrack

        ''' <summary>
        ''' Converts every entry of sourceList in order, regardless of edit flag, so the output
        ''' count always equals the input count. ConvertItem returns Nothing for a Nothing entry, so
        ''' such an entry is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V52.UserAuth.CTrackInfoCollection

            Dim ret As New V52.UserAuth.CTrackInfoCollection
            Dim oSource As CTrackInfo

            For Each oSource In sourceList
                ret.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return ret

        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of adding new ones, and returns
        ''' how many were written. Eligible slots are destList entries from intStartIndex onward
        ''' flagged Appended or Modified; eligible sources are entries flagged Appended, Registered
        ''' or Modified, and the two are paired in order. Example: destList flags [Registered,
        ''' Appended, Deleted, Modified] with start 1 give slots {1, 3}. With three eligible
        ''' sources, the first two fill slots 1 and 3, the third ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As V52.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim intCopyIndex As Integer
            Dim intInputCount As Integer
            Dim oIndexList() As Integer = Nothing
            intInputCount = 0
            intCopyIndex = 0

            ' Slots are searched only when the start index lies at or before the last entry of destList.
            ' Otherwise nothing is written and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case V52.Common.CEnumDefine.EEditFlag.Appended _
                        , V52.Common.CEnumDefine.EEditFlag.Modified
                            ' The slot array grows by one element per match, so oIndexList holds
                            ' exactly intInputCount indices in ascending order.
                            ReDim Preserve oIndexList(intInputCount)
                            oIndexList(intInputCount) = i
                            intInputCount += 1
                    End Select
                Next

                ' With no eligible slot, sourceList is never read and 0 is returned.
                If intInputCount > 0 Then
                    For Each oTrackInfo As CTrackInfo In sourceList
                        Select Case oTrackInfo.EditFlag
                            Case CEnumDefine.EEditFlag.Appended _
                            , CEnumDefine.EEditFlag.Registered _
                            , CEnumDefine.EEditFlag.Modified
                                ' The check runs only when an eligible source arrives, so the loop
                                ' ends at the first eligible source after the last slot is filled.
                                ' Surplus sources are ignored, not appended.
                                If intCopyIndex >= intInputCount Then Exit For
                                ' The return value is discarded because ConvertItem writes into
                                ' the existing destList entry passed as dest, which is what makes
                                ' the change visible in the collection. destList itself is never
                                ' reassigned.
                                ConvertItem(oTrackInfo, destList(oIndexList(intCopyIndex)), oAppOption, IsMonochrome)
                                intCopyIndex += 1
                        End Select
                    Next
                End If
            End If

            Return intCopyIndex

        End Function

        ''' <summary>
        ''' Converts one track record, writing into dest when it is supplied. dest is ByVal, so an
        ''' object created here for a Nothing dest reaches the caller only through the return value.
        ''' A Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As V52.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V52.UserAuth.CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V52.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a newly built object because Nothing is
                ' passed as its target. A supplied dest's previous setting is not reused.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                'ユーザ情報
                If (Not source.TrackCounter Is Nothing) Then
                    'TrackCounter作成

                    .TrackCounter = New V52.UserAuth.Parameter.CTrackCounter
                    ' Each of the five counter lists below is replaced by a new collection holding
                    ' one converted counter per source counter, in source order. When
                    ' source.TrackCounter is Nothing this block is skipped and dest keeps whatever
                    ' TrackCounter it already had.
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        'TotalCounter作成
                        .TotalCounterList = New V52.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounter作成
                        .CopyCounterList = New V52.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounter作成
                        .PrintCounterList = New V52.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounter作成
                        .ScanFaxCounterList = New V52.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'TotalSizeCounter作成
                        .TotalSizeCounterList = New V52.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                '値の設定
                .EditFlag = V71toV52.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag just above goes through CCommon.GetEditFlag because the V71 and
                ' V52 flags are separate enum types; the counter-clear request is copied
                ' unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTrackSetting作成
        ''' </summary>
        ''' <param name="source">CTrackSettingインスタンス</param>
        ''' <param name="dest">CTrackSettingインスタンス</param>
        Public Shared Function ConvertTrackSetting(ByVal source As V71.UserAuth.Parameter.CTrackSetting, ByRef dest As V52.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V52.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef here, so when it is Nothing the caller's variable also receives the
            ' new object. ConvertItem passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New V52.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                ' Identity, password and account-stop fields pass through unchanged. The limit
                ' groups below write into dest's existing sub-objects, which therefore must not be
                ' Nothing.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop


                'Wet枚数制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'DocumentBox数制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied;
                    ' neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    '一括変換機能を使用し、変換元がモノクロアプリの場合、"All"をフルカラー復写禁止権限に指定している場合（"BlackOnly"とする。）だけ変換する
                    '上記以外は、かならず値をセットする
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' Example: with IsMonochrome True and the option False, a source
                        ' EnableCopy2 of "All" becomes "BlackOnly", while "Off" or "BlackOnly" is
                        ' kept. With IsMonochrome False the same "All" is copied unchanged. Only
                        ' an exact "All" is narrowed, unlike the user conversion, which sends
                        ' every non-"Off" value through CCommon.
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' This branch also covers IsMonochrome False. In that case oAppOption is
                        ' never read, because AndAlso stops at the first operand.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send limits are never narrowed, whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating it when Nothing. ConvertItem always
        ''' passes Nothing, so each converted counter is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V71.UserAuth.Parameter.CTypeCounter, ByRef dest As V52.UserAuth.Parameter.CTypeCounter) As V52.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V52.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern for size counters: SizeCode and Count are copied into a new or supplied V52
        ''' counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V71.UserAuth.Parameter.CSizeCounter, ByRef dest As V52.UserAuth.Parameter.CSizeCounter) As V52.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V52.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
