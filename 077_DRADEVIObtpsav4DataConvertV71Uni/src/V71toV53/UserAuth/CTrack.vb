' Converts V71 track records into V53 ones; each record holds a track setting and an optional set
' of usage counters. CreateCollection builds a new list by converting every record. MoveCollection
' writes converted records over the Deleted slots of an existing V53 list. Both go through
' ConvertItem, which uses ConvertTrackSetting for the limits and ConvertTypeCounter or
' ConvertSizeCounter for each counter. Together, IsMonochrome and the app option's color setting
' decide whether color-wide limits are reduced to black only.
Namespace V71toV53.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' sourceList must not be Nothing, because For Each runs on it directly; DataDataToV53
        ''' checks this before calling. A Nothing item gives a Nothing entry in the result, and item
        ''' order is kept.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection,  _
                                                oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim result As New DataObjectV53.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return result
        End Function
        ''' <summary>
        ''' Reuses slots in destList instead of appending. Entries at or after intStartIndex whose
        ''' EditFlag is Deleted are filled, in order, by the source records that are Registered,
        ''' Modified or Appended. Source records with other flags are skipped, records beyond the
        ''' free slots are not written, and the number written is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              intStartIndex As Integer,  _
                                              oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              IsMonochrome As Boolean) As Integer
            Dim i, k As Integer
            ' Grows by one element per matching slot through ReDim Preserve. It stays Nothing when
            ' no slot matches, and the k > 0 check guards against that case.
            Dim sameIndexList() As Integer = Nothing
            k = 0

            Dim j As Integer = 0
            ' The local copy points at the same collection object, so writes through it change the
            ' caller's list. Setting it to Nothing at the end clears only this local.
            Dim _destlist As DataObjectV53.Device.UserAuth.CTrackInfoCollection = destList
            ' The scan runs only when intStartIndex is at or below the last index of the destination
            ' list. Otherwise nothing is written and 0 is returned.
            If intStartIndex <= _destlist.Count - 1 Then
                '################################################################
                'Get index from dest Collection by the same item with list
                'After remove item from source collection can't matching by index
                '################################################################
                For i = intStartIndex To _destlist.Count - 1
                    With _destlist.Item(i)
                        Select Case .EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve sameIndexList(k)
                                sameIndexList(k) = i
                                k += 1
                            Case Else
                                'Not used
                        End Select
                    End With
                Next


                ' Example: dest flags Registered, Deleted, Registered, Deleted with intStartIndex
                ' 0 give sameIndexList = {1, 3} and k = 2. Source records Appended, Modified,
                ' Registered then fill slot 1 and slot 3; the third record ends the loop because j
                ' has reached k, so 2 is returned.
                If k > 0 Then
                    For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                If j >= k Then Exit For
                                ' ConvertItem updates the existing slot object in place. It
                                ' replaces the slot's TrackSetting with a new object, keeps the
                                ' slot's old TrackCounter when the source has none, and overwrites
                                ' its EditFlag from the source.
                                ConvertItem(item, _destlist.Item(sameIndexList(j)), oAppOption, IsMonochrome)
                                j += 1
                            Case Else
                                'Not used
                        End Select
                    Next
                End If
            End If
            _destlist = Nothing
            ' j is 0 when intStartIndex is past the end, when no slot is Deleted, or when no
            ' source record qualifies.
            Return j
        End Function
        Public Shared Function ConvertItem(source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                           dest As DataObjectV53.Device.UserAuth.CTrackInfo,  _
                                           oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
            ' A missing source gives Nothing, not an empty track. dest is ByVal, so a newly
            ' created object reaches the caller only through the return value.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting, so any previous
                ' TrackSetting object on dest is replaced rather than edited. source.TrackSetting
                ' must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' Counters are optional: when the source has none, a new dest gets none, and an
                ' existing dest keeps its old TrackCounter unchanged.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        '####################################################################################
                        'TotalCounterList
                        '####################################################################################
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from scratch, with one
                        ' converted counter per source counter in the same order. All five source
                        ' lists must exist whenever TrackCounter does.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        '####################################################################################
                        'CopyCounterList
                        '####################################################################################
                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        '####################################################################################
                        'PrintCounterList
                        '####################################################################################
                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        '####################################################################################
                        'ScanFaxCounterList
                        '####################################################################################
                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        '####################################################################################
                        'TotalSizeCounterList
                        '####################################################################################
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The V71 edit flag is mapped through CCommon.GetEditFlag rather than copied, and
                ' it is set after the setting and counters.
                .EditFlag = DataConvertV71.UnityToUnity.V71toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        Public Shared Function ConvertTrackSetting(source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting,  _
                                                   oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' The nested groups of dest (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit, FunctionLimit) are filled without being created, so they must exist
            ' on dest, and the same groups must exist on source.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' neither form is dropped.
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

                    ' Color-wide limits are narrowed only when the device is monochrome and the
                    ' option does not treat true as color. Example: with IsMonochrome True and
                    ' BulkFunctionConvertTrueIsColor False, EnableCopy2 All becomes BlackOnly,
                    ' while Off or BlackOnly stay as they are. If either condition differs, all
                    ' three values pass through unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        '##################----- MODIFY START 2013.03.05 Bug function upgrade -----#####################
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
                        '##################-----  MODIFY END 2013.03.05 Bug function upgrade  -----#####################
                    Else
                        '##################----- MODIFY START 2013.03.05 Bug function upgrade -----#####################
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        '##################-----  MODIFY END 2013.03.05 Bug function upgrade  -----#####################
                    End If
                    ' Scan and fax send limits fall outside the monochrome rule and are always
                    ' copied unchanged.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertTypeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Copies counter type and count into a new or supplied counter; source must not be
            ' Nothing. ConvertItem always passes Nothing, so each call gives a new object.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        Public Shared Function ConvertSizeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Copies SizeCode and Count for paper-size counters into a new or supplied object, in
            ' the same way as ConvertTypeCounter; source must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
