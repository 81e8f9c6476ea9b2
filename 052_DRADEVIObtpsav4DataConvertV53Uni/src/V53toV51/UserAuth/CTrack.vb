' Converts V53 user-authentication tracking records into V51 ones. CreateCollection builds a new
' collection by converting every record with ConvertItem, while MoveCollection writes source
' records into existing destination entries in place. ConvertItem converts the settings through
' ConvertTrackSetting and, when present, the counters through ConvertTypeCounter and
' ConvertSizeCounter. It then maps the edit flag through CCommon.GetEditFlag. The app option and
' monochrome flag are passed down to ConvertTrackSetting, where they decide whether colour
' function limits become black-only.
Imports DRADEVIO.bt.psa.v2

Namespace V53toV51.UserAuth
    Public Class CTrack

#Region "Track Info の変換"
        ''' <summary>
        ''' Passing Nothing as the destination makes ConvertItem create each V51 record; a Nothing
        ''' source element is added to the result as a Nothing entry.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) _
                 As DataObjectV51.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV51.Device.UserAuth.CTrackInfoCollection()
            For Each sourceTrack As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceTrack, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Pairs the live source records (Registered, Modified, Appended), in order, with the
        ''' destination slots from intStartIndex onward whose flag is Registered or Modified. It
        ''' overwrites those slots in place and returns how many it wrote. Example: 5 destination
        ''' items, intStartIndex 2, flags of items 2 to 4 Registered, Deleted, Modified give Flg {2,
        ''' 4}; three live source records fill slots 2 and 4, the third stops the loop, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) _
                As Integer
            ' Flg holds destination indices of the eligible slots and grows by one element per
            ' match through ReDim Preserve; FlgCount is its length.
            Dim Flg() As Integer = Nothing
            Dim FlgCount As Integer = 0
            Dim intSourceIndex As Integer = 0

            With destList
                ' Nothing is moved unless intStartIndex is below the destination count, so a
                ' start index past the end leaves destList untouched and returns 0.
                If intStartIndex < .Count Then
                    ' スタート位置より後ろに廃止されていない要素がいくつあるか数えながらフラグ設定
                    For intCount As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve Flg(FlgCount)
                                Flg(FlgCount) = intCount
                                FlgCount += 1
                        End Select
                    Next

                    ' With no eligible slot, the source list is never enumerated and 0 is
                    ' returned.
                    If FlgCount > 0 Then
                        For Each trackInfo As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                            Select Case trackInfo.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' The loop stops once every eligible slot is used, so surplus
                                    ' live source records are dropped; records with other flags
                                    ' are skipped and do not consume a slot.
                                    If intSourceIndex >= FlgCount Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing destination object it is given.
                                    ConvertItem(trackInfo, destList.Item(Flg(intSourceIndex)), oAppOption, IsMonochrome)
                                    intSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intSourceIndex

        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills the given dest, or a new record
        ''' when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                ByVal dest As DataObjectV51.Device.UserAuth.CTrackInfo, _
                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) _
                As DataObjectV51.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CTrackInfo()
            With dest
                ' Passing Nothing means TrackSetting is always replaced by a new object, even when
                ' dest already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' With no source counter, dest keeps whatever TrackCounter it already had, so a
                ' reused destination retains its old counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV51.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each counter list is created anew before filling, so counters already on
                        ' a reused destination are discarded rather than merged.
                        .TotalCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' EditFlag and IsExecuteCounterClear are set whether or not a counter was present.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies every setting field into dest, or into a new object when dest is Nothing, and
        ''' returns it. The nested groups such as TotalPrint and FunctionLimit are written into
        ''' instances that dest already holds.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                   ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                   ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, _
                   ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                   ByVal IsMonochrome As Boolean) _
                 As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            'V2=V3=V4
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' The IsPrint values copied here and in ColorPrint, and IsSend in ColorSend, are
                ' overwritten with True at the end of this method, so only the limit fields of
                ' these groups come from the source.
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
                    ' Downgrading happens only when the device is monochrome and the option is
                    ' off: EnableCopy2 "All" becomes "BlackOnly", while "Off" or "BlackOnly" is
                    ' copied unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        '複写機がモノクロ機ならカラーに関する機能を「灰色表示」に固定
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
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End With
                '更新 2015.02.05
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True
                .ColorSend.IsSend = True
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count; dest is ByRef, and ConvertItem always passes Nothing,
        ''' so a new counter is created each time.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                  ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                  ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) _
                As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count in the same way, creating a new size counter when dest is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                  ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                  ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) _
                As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
