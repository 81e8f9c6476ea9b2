' Converts user-authentication track data from the V55 object model into the v521 model.
' CreateCollection builds a fresh v521 collection with one converted item per source item, while
' MoveCollection overwrites selected existing v521 items in place. Both send each item through
' ConvertItem, which hands settings to ConvertTrackSetting and counter entries to
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag and the application option pass
' down to ConvertTrackSetting, where they decide whether full-colour function permissions are
' narrowed to black only. All members are Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Imports v521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Common


Namespace V55toV521.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Output order and length match sourceList, and a Nothing source entry yields a Nothing
        ''' entry because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.CTrackInfoCollection
            Dim destList As New v521.Device.UserAuth.CTrackInfoCollection

            For Each source As CTrackInfo In sourceList

                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))

            Next

            Return destList
        End Function
        ''' <summary>
        ''' Reuses destination slots instead of appending. From intStartIndex onward, items flagged
        ''' Modified or Deleted in the v521 model are overwritten, in index order, by source items
        ''' flagged Registered, Appended or Modified. The return value is the number of slots
        ''' written. Example: if indices 1 and 3 are the only Modified or Deleted items and three
        ''' sources qualify, the first two sources land at 1 and 3, the third is dropped, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                              ByRef destList As v521.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer


            Dim intIndex As Integer
            ' Holds the destList indices of reusable slots in ascending order, and stays Nothing
            ' when none are found.
            Dim arrIndex As Integer()

            ' Counts source items already written, and also serves as the position in arrIndex of
            ' the next free slot.
            Dim loopIndex As Integer = 0
            Dim intCount As Integer = 0

            arrIndex = Nothing

            With destList

                ' Nothing is written and 0 is returned unless intStartIndex is at or below the last
                ' index of destList.
                If intStartIndex <= .Count - 1 Then

                    For intIndex = intStartIndex To .Count - 1

                        ' The empty Case branches fall through to the collecting step below, so
                        ' every other flag skips the item.
                        Select Case .Item(intIndex).EditFlag
                            Case v521.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case v521.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one element per match, so after the loop its length
                        ' equals intCount.
                        ReDim Preserve arrIndex(intCount)
                        arrIndex(intCount) = intIndex
                        intCount += 1

                    Next

                    If intCount > 0 Then

                        ' Source items are taken in collection order, and ones with other flags
                        ' are skipped without using up a slot.
                        For Each source As CTrackInfo In sourceList

                            Select Case source.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                Case Else
                                    Continue For
                            End Select

                            ' This check comes after the flag filter, so the loop ends once all
                            ' slots are filled and any remaining eligible sources are left
                            ' unconverted.
                            If loopIndex >= intCount Then Exit For
                            ' Passing the existing item makes ConvertItem overwrite it in place,
                            ' so destList keeps its length and the item keeps its position; the
                            ' returned reference is not needed.
                            ConvertItem(source, destList.Item(arrIndex(loopIndex)), oAppOption, IsMonochrome)

                            loopIndex += 1
                        Next

                    End If

                End If
            End With

            ' Returns 0 when intStartIndex is past the end, when no slot qualifies, or when no
            ' source item qualifies.
            Return loopIndex

        End Function
        ''' <summary>
        ''' Fills dest when one is given, or otherwise a new instance, and returns it. A Nothing
        ''' source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                           ByVal dest As v521.Device.UserAuth.CTrackInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New v521.Device.UserAuth.CTrackInfo
            End If

            With dest
                Dim intIndex As Integer

                ' TrackSetting is always replaced by a newly built object rather than updated, so
                ' a reused dest does not keep its previous settings object. source.TrackSetting
                ' must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, a reused dest keeps whatever TrackCounter it
                ' already had; otherwise it gets a fresh one.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v521.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intIndex = 0
                        ' Each of the five lists is rebuilt from scratch with one converted entry
                        ' per source entry, in the same order. Every source list must be
                        ' non-Nothing because its Count is read.
                        .TotalCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New v521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If
                ' The edit flag is translated between the two enum types by the shared helper
                ' rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing and, because dest is ByRef, hands the new instance back
        ''' to the caller's variable as well as returning it. Nested groups such as TotalPrint are
        ''' written into the objects dest already holds, not replaced, and each matching source
        ''' group must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
                                                   ByRef dest As v521.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New v521.Device.UserAuth.Parameter.CTrackSetting
            End If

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
                    'A3Colorありなし
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' Only when IsMonochrome is True and BulkFunctionConvertTrueIsColor is
                        ' False is "All" narrowed to "BlackOnly" in these three permissions; any
                        ' other value passes through. Example: EnableCopy2 "All" becomes
                        ' "BlackOnly", while EnablePrint2 "BlackOnly" stays "BlackOnly". Because
                        ' of AndAlso, oAppOption is read only when IsMonochrome is True.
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
                        ' For colour targets, or when BulkFunctionConvertTrueIsColor is True, the
                        ' three permissions are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send permissions are copied as-is whatever the colour setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating it when Nothing. ConvertItem always
        ''' passes Nothing, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As v521.Device.UserAuth.Parameter.CTypeCounter) As v521.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New v521.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but copies SizeCode and Count. The new instance created
        ''' for a Nothing dest also reaches the caller's variable through ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As v521.Device.UserAuth.Parameter.CSizeCounter) As v521.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New v521.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
