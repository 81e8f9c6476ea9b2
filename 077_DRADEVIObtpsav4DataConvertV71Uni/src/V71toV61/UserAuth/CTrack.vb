' Converts V71 user-auth track records into V61 ones, either by building a new V61 collection or
' by overwriting chosen items of an existing one. CreateCollection and MoveCollection both pass
' each source item to ConvertItem. ConvertItem rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' edit flag is mapped through CCommon.GetEditFlag. The copy, print and print-send function limits
' may be changed from "All" to "BlackOnly" for a monochrome target, and every other value is
' copied field by field. Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Common
Imports V61UserAuth = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports V61Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace V71toV61.UserAuth
    Public Class CTrack


        ''' <summary>
        ''' Builds a new V61 collection with one converted item per source item, in source order.
        ''' ConvertItem gets Nothing as dest, so each V61 item is newly created. A source item that
        ''' is Nothing adds Nothing, because ConvertItem returns Nothing for it. An empty source
        ''' gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V61UserAuth.CTrackInfoCollection
            Dim destList As New V61UserAuth.CTrackInfoCollection
            For Each sourceTracInfo As CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceTracInfo, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V61 items in place, from intStartIndex onward, and returns how many
        ''' were overwritten. Destination items flagged Modified or DELETED are the slots. Source
        ''' items flagged Registered or Appended fill those slots in order. Example: destination
        ''' flags from intStartIndex [Registered, DELETED, Modified] give slots at offsets 1 and 2.
        ''' Source flags [Appended, Modified, Registered, Appended] fill them with the first and
        ''' third source items, the loop exits at the fourth, and 2 is returned. destList is ByRef,
        ''' but only its items change: nothing is added, removed or replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                ByRef destList As V61UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim intIndex As Integer
            Dim intRemoveMaxIndex As Integer
            ' Holds the destination indices of the slots and grows by one through ReDim Preserve
            ' for each slot found. It stays Nothing when no slot exists, which is why the fill
            ' loop is guarded by intRemoveMaxIndex > 0.
            Dim intRemoveIndex As Integer() = Nothing

            intRemoveMaxIndex = 0
            ' Counts the slots filled so far. It is also the index of the next slot in
            ' intRemoveIndex and the value returned.
            Dim intCurrentCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For intIndex = intStartIndex To (.Count - 1)
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intRemoveIndex(intRemoveMaxIndex)
                                intRemoveIndex(intRemoveMaxIndex) = intIndex
                                intRemoveMaxIndex += 1
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.DELETED
                                ReDim Preserve intRemoveIndex(intRemoveMaxIndex)
                                intRemoveIndex(intRemoveMaxIndex) = intIndex
                                intRemoveMaxIndex += 1
                        End Select
                    Next

                    If intRemoveMaxIndex > 0 Then
                        For Each sourceTracInfo As CTrackInfo In sourceList
                            Select Case sourceTracInfo.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Leaves the loop once every slot is used, so source items
                                    ' beyond the slot count are not converted.
                                    If intCurrentCount >= intRemoveMaxIndex Then Exit For
                                    ' The return value is discarded because the existing
                                    ' destination item is passed as dest and filled in place.
                                    ConvertItem(sourceTracInfo, .Item(intRemoveIndex(intCurrentCount)), oAppOption, IsMonochrome)
                                    intCurrentCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCurrentCount
        End Function

        ''' <summary>
        ''' Copies one V71 track into dest, or into a new V61 track when dest is Nothing, and
        ''' returns that object. A Nothing source returns Nothing without touching dest.
        ''' TrackSetting is always replaced. TrackCounter is replaced only when the source has one,
        ''' so a reused dest keeps its old counter when the source counter is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As V61UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V61UserAuth.CTrackInfo
            Dim intIndex As Integer
            Dim trackData As V61UserAuth.CTrackInfo
            Dim trackCounter As V61Parameter.CTrackCounter

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New V61UserAuth.CTrackInfo

            trackData = dest

            With trackData
                ' Passing Nothing makes ConvertTrackSetting create a new V61 setting, so a setting
                ' that dest already held is dropped, not updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V61Parameter.CTrackCounter

                    trackCounter = .TrackCounter
                    trackCounter.TrackID = source.TrackCounter.TrackID
                    trackCounter.TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    ' Each of the five counter lists is rebuilt as a new collection with one
                    ' converted entry per source entry, in source order. An empty source list
                    ' gives an empty list, and a Nothing list inside a present counter is not
                    ' checked.
                    trackCounter.TotalCounterList = New V61Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        trackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    trackCounter.CopyCounterList = New V61Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        trackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    trackCounter.PrintCounterList = New V61Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        trackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    trackCounter.ScanFaxCounterList = New V61Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        trackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next intIndex

                    trackCounter.TotalSizeCounterList = New V61Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        trackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next intIndex

                    ' Clearing the local only drops the alias; the new counter stays attached to
                    ' trackData.
                    trackCounter = Nothing
                End If

                ' EditFlag 
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

                ' trackData is only an alias of dest. Clearing it affects neither the With target
                ' nor the object returned.
                trackData = Nothing

                Return dest
            End With
        End Function

        ''' <summary>
        ''' Copies a V71 track setting field by field into dest, creating a new V61 setting when
        ''' dest is Nothing, and returns it. source must not be Nothing, because its members are
        ''' read without a check. The nested parts (TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' BoxNumberLimit, FunctionLimit) are not created here. Values are written into the objects
        ''' dest already holds, so dest must supply them. Because dest is ByRef, a caller that
        ''' passes a variable holding Nothing also gets the new setting in that variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As V61Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V61Parameter.CTrackSetting
            Dim trackSetting As V61Parameter.CTrackSetting
            Dim totalPrint As V61Parameter.CTotalPrint
            Dim bwPrint As V61Parameter.CBwPrint
            Dim colorPrint As V61Parameter.CColorPrint
            Dim trackColorSend As V61Parameter.CTrackColorSend
            Dim boxNumberLimit As V61Parameter.CTrackBoxLimit
            Dim functionLimit As V61Parameter.CFunctionLimit

            If dest Is Nothing Then dest = New V61Parameter.CTrackSetting

            trackSetting = dest

            With trackSetting

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Each local in this method is a short alias to one part of dest. Clearing it
                ' after use leaves dest unchanged.
                totalPrint = .TotalPrint
                totalPrint.Limit = source.TotalPrint.Limit
                totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                totalPrint = Nothing

                bwPrint = .BwPrint
                bwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                bwPrint.IsPrint = source.BwPrint.IsPrint
                bwPrint.Limit = source.BwPrint.Limit
                bwPrint = Nothing

                colorPrint = .ColorPrint
                colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                colorPrint.IsPrint = source.ColorPrint.IsPrint
                colorPrint.Limit = source.ColorPrint.Limit
                colorPrint = Nothing

                trackColorSend = .ColorSend
                trackColorSend.IsSend = source.ColorSend.IsSend
                trackColorSend = Nothing

                boxNumberLimit = .BoxNumberLimit
                boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                boxNumberLimit.Limit = source.BoxNumberLimit.Limit
                boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
                boxNumberLimit = Nothing

                functionLimit = .FunctionLimit
                functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
                functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                functionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                functionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                functionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                functionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                functionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                functionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                functionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                'Color to Black
                If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                    ' 0012349: EnableCopy2 Change value All to BlackOnly
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        ' This branch runs for a monochrome target whose option
                        ' BulkFunctionConvertTrueIsColor is False. Only the exact value "All"
                        ' becomes "BlackOnly", and any other value is copied unchanged. Because of
                        ' AndAlso, oAppOption is read only when IsMonochrome is True.
                        functionLimit.EnableCopy2 = "BlackOnly"
                    Else
                        functionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    ' 0012349: EnablePrint2 Change value All to BlackOnly
                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        functionLimit.EnablePrint2 = "BlackOnly"
                    Else
                        functionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    ' 0012349: EnablePrintSend2 Change value All to BlackOnly
                    If source.FunctionLimit.EnablePrintSend2 = "All" Then
                        functionLimit.EnablePrintSend2 = "BlackOnly"
                    Else
                        functionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                Else
                    ' For a colour target, or when the option is True, all three values are copied
                    ' unchanged.
                    functionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    functionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    functionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' The scan and fax-send limits are copied unchanged on both branches, since only
                ' the three print-related limits have a black-only form here.
                functionLimit.EnableScan2 = source.FunctionLimit.EnableScan2
                functionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                functionLimit = Nothing

            End With

            trackSetting = Nothing
            Return dest

        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating a new V61 counter when dest is Nothing,
        ''' and returns it. source must not be Nothing. ConvertItem always passes Nothing, so each
        ''' call there yields a separate object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As V61Parameter.CTypeCounter) As V61Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V61Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count into dest, creating a new V61 size counter when dest is
        ''' Nothing, and returns it. source must not be Nothing. ConvertItem always passes Nothing,
        ''' so each entry is a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As V61Parameter.CSizeCounter) As V61Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V61Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
