' Converts user-authentication track records from the V55 data model to the V612 model.
' CreateCollection builds a new V612 collection with one freshly converted item per source item.
' MoveCollection instead writes converted source items over selected entries already in a V612
' collection. Both go through ConvertItem, which hands the track settings to ConvertTrackSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is
' passed down to ConvertTrackSetting, where it decides how colour-restricted function limits are
' carried over.
Namespace V55toV612.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Each source item, whatever its EditFlag, is converted with no destination, so every
        ''' result is a new V612 item and the output keeps the source order and count.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

            'アイテムリストを取得
            Dim destList = New DataObjectV612.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Fills, in order, the destination entries at or after intStartIndex whose EditFlag is
        ''' Appended or Modified with the source items flagged Appended, Registered or Modified, and
        ''' returns how many were filled. Example: destination flags from the start index [another
        ''' flag, Appended, Modified] give slots 1 and 2; source flags [Appended, other, Modified,
        ''' Appended] put item 0 into slot 1 and item 2 into slot 2, then the last item finds no
        ''' slot and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            'Key項目のEditFlag = “追加・削除” のインデックスを取得する
            Dim intDestTabIndexList() As Integer
            Dim intTabIndex As Integer = 0
            Dim intEditedCounter As Integer = 0
            With destList
                ' With no entry at or after intStartIndex, nothing is filled and 0 is returned.
                If intStartIndex > (.Count - 1) Then
                    Return intEditedCounter
                End If
                ' Collects the indices of eligible destination slots; the array grows by one
                ' element per match, so its length always equals intTabIndex.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ReDim Preserve intDestTabIndexList(intTabIndex)
                    intDestTabIndexList(intTabIndex) = i
                    intTabIndex += 1
                Next

                ' With no eligible slot, no source item is converted and 0 is returned.
                If intTabIndex <= 0 Then
                    Return intEditedCounter
                End If

                'Check Item Value
                For Each sourceItem As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Stops once every collected slot has been filled, so surplus source
                            ' items are ignored.
                            If intEditedCounter >= intTabIndex Then Exit For
                            ' The source item is converted into the slot's existing entry, which
                            ' also takes on the source's mapped EditFlag and so no longer keeps
                            ' its Appended or Modified value unless the mapping yields one.
                            Call ConvertItem(sourceItem, .Item(intDestTabIndexList(intEditedCounter)), IsMonochrome)
                            intEditedCounter += 1
                        Case Else
                            'Nothing to do
                    End Select
                Next
            End With
            Return intEditedCounter
        End Function

        ''' <summary>
        ''' Returns Nothing for a missing source; otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' The track setting is always rebuilt as a new object rather than written into the
                ' one dest may already hold.
                .TrackSetting = ConvertTrackSetting(source:=source.TrackSetting, dest:=Nothing, IsMonochrome:=IsMonochrome)
                ' When the source has no counter, dest keeps whatever counter it already had;
                ' otherwise a fresh counter with rebuilt lists replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is converted element by element in source order; an
                        ' empty source list leaves an empty list, because the loop from 0 to -1
                        ' does not run.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(value:=ConvertTypeCounter(source:=source.TrackCounter.TotalCounterList(i), dest:=Nothing))
                        Next
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(value:=ConvertTypeCounter(source:=source.TrackCounter.CopyCounterList(i), dest:=Nothing))
                        Next
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(value:=ConvertTypeCounter(source:=source.TrackCounter.PrintCounterList(i), dest:=Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(value:=ConvertTypeCounter(source:=source.TrackCounter.ScanFaxCounterList(i), dest:=Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(value:=ConvertSizeCounter(source:=source.TrackCounter.TotalSizeCounterList(i), dest:=Nothing))
                        Next

                    End With
                End If

                ' The edit flag is translated between the two enum sets by the shared helper
                ' rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V55 setting field by field into dest, creating it when Nothing; because dest
        ''' is ByRef, the caller's variable also receives any new object. Source and each of its
        ''' nested groups must be present, since every member is read directly.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested limit groups are written into the sub-objects dest already holds;
                ' none of them is created here.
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
                    ' On colour devices the three colour-dependent function limits are copied
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a BlackOnly restriction becomes All, which covers
                        ' the same output there; for example an EnableCopy2 of BlackOnly is stored
                        ' as All, while any other value passes through unchanged.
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


                    ' Scan and fax-send limits are copied unchanged regardless of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; being
        ''' ByRef, the caller's variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying the size code in place of the
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With
            Return dest
        End Function

    End Class
End Namespace
