' Converts user-authentication track records from the V30 data objects into their V52
' counterparts. ConvertItem does the core work: it rebuilds one V52 track from a V30 track,
' handing the setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. CreateCollection builds a new list by converting every source item.
' MoveCollection instead reuses existing V52 items, overwriting those flagged Modified or Deleted
' with source items flagged Appended, Modified or Deleted. All members are shared and keep no
' state between calls, so they may be called in any order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.common
Imports DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V30tov52.UserAuth


    ''' <summary>
    ''' Track‚ÅŽg—pŒ ‚ÌŠK‘w‚ðA—¼‚ÆH‚É•ÏŠ·‚·‚é
    ''' </summary>
    Public Class CTrack

        ''' --------------------------------------------------------------------
        ''' <summary>
        ''' New CollectionObject‚ðì¬‚µ‚Ü‚·
        ''' </summary>
        ''' <param name="sourceList">ŒÃƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <returns>V‚µ‚¢ƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</returns>
        ''' <history>2007/08/16</history>
        ''' --------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' The result list is always new and sourceList is only read; an empty sourceList gives
            ' an empty result.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            For Each obj In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a fresh V52 item for
                ' each source item, so the result holds new objects rather than existing ones.
                destList.Add(CTrack.ConvertItem(obj, Nothing))
            Next
            Return destList

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        ''' New CollectionObject‚É’u‚«Š·‚¦‚éB
        ''' </summary>
        ''' <param name="sourceList">ŒÃƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <param name="destList">V‚¿ƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <returns>0:³í A1:ˆ—ŽžƒGƒ‰[</returns>
        ''' <history>2007/08/16</history>
        ''' --------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Holds the destList indexes of items flagged Modified or Deleted and grows by one
            ' slot per hit; it stays Nothing when no item qualifies, which is why the intEditFlag
            ' check below comes before any use.
            Dim intEditObj() As Integer = Nothing
            ' Number of slots recorded in intEditObj, which is also its next free index.
            Dim intEditFlag As Integer = 0

            ' Count of source items written into slots; the method returns this count rather than
            ' a status code.
            Dim intCount As Integer = 0

            ''sub check
            With destList

                '*** TrackInfoObj  Start Index
                If (intStartIndex < .Count) Then
                    ' The scan runs only when intStartIndex is a valid index. With five
                    ' items, a start of 3 scans items 3 and 4, a start of 4 scans item 4, while a
                    ' start of 5 or more scans nothing and the method returns 0.
                    For i = intStartIndex To .Count - 1
                        ' Only the V52 flag decides. Items with any other flag, such as appended
                        ' ones, are left untouched and never receive source data.
                        Select Case .Item(i).EditFlag
                            Case bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve keeps the slots already found and adds one more,
                                ' so hits at indexes 1 and 3 leave the array as {1, 3}.
                                ReDim Preserve intEditObj(intEditFlag)
                                intEditObj(intEditFlag) = i
                                intEditFlag += 1
                            Case Else
                        End Select
                    Next
                    ' Example: with destList flags unchanged, Modified, unchanged, Deleted and a
                    ' start of 0, the slots are {1, 3}. A source of Appended, unchanged, Modified,
                    ' Deleted then fills slot 1 from the Appended item and slot 3 from the
                    ' Modified one, exits on the Deleted item, and returns 2.
                    If (intEditFlag > 0) Then
                        ' The source list is always read from its first item, not from
                        ' intStartIndex, so source and destination are matched only by the order
                        ' of their flagged items.
                        For Each objTrackInfo As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                            Select Case objTrackInfo.EditFlag
                                ' Appended source items count here, even though appended
                                ' destination items are never chosen as slots.
                                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Source items flagged Add, Edit or Delete are paired by
                                    ' position with the slots found above. The first flagged
                                    ' source item overwrites the first slot, the second overwrites
                                    ' the second, and so on, until the slots are used.
                                    If intCount >= intEditFlag Then Exit For
                                    ' ConvertItem writes into the existing V52 object in place, so
                                    ' its return value is not needed. The slot's EditFlag is
                                    ' replaced by the flag mapped from the source item.
                                    ConvertItem(objTrackInfo, .Item(intEditObj(intCount)))
                                    intCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If

            End With
            ' The result ranges from 0 up to the number of slots found. destList is passed ByRef
            ' but is never replaced.
            Return intCount

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        ''' New CollectionObject‚ðì¬‚µ‚Ü‚·
        ''' </summary>
        ''' <param name="source">ŒÃƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <param name="dest">V‚¿ƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <returns>V‚µ‚¢ƒR[ƒhƒRƒŒƒNƒVƒ‡ƒ“</returns>
        ''' <history>2007/08/16</history>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves any given dest unchanged.
            If (source Is Nothing) Then Return Nothing
            ' When a dest is given, as MoveCollection does, it is updated in place and returned;
            ' otherwise a new item is created.
            If (dest Is Nothing) Then dest = New v4.DataObjectV52.Device.UserAuth.CTrackInfo
            Dim i As Integer

            With dest

                ' Passing Nothing makes ConvertTrackSetting build a new setting, so any setting
                ' dest held before is replaced rather than merged.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ''' <property name="TrackCounter">
                If (Not source.TrackCounter Is Nothing) Then

                    ' The counter is always rebuilt from scratch. When the source has no counter,
                    ' dest keeps whatever counter it already had.
                    .TrackCounter = New v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ''' <property name="TotalCounterList">
                        i = 0
                        ' Each source counter list must exist, because its Count is read without a
                        ' check; an empty list gives an empty V52 list.
                        .TotalCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        ''' <property name="CopyCounterList">
                        .CopyCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        ''' <property name="PrintCounterList">
                        .PrintCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        ''' <property name="ScanFaxCounterList">
                        .ScanFaxCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        ''' <property name="TotalSizeCounterList">
                        .TotalSizeCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter and the other four lists
                            ' through ConvertTypeCounter, each with a fresh target object.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ''' <property name="EditFlag">
                .EditFlag = bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            ' When a dest was passed in, this is the same reference, so callers updating in place
            ' may ignore the result.
            Return dest

        End Function

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' TrackSetting ƒI[ƒ_[ƒNƒ‰ƒX
        ''' </summary>
        ''' <param name="source">ŒÃƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">V‚¿ƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>V‚µ‚¢ƒR[ƒhƒIƒuƒWƒFƒNƒg</returns>
        ''' <remarks>v3 to v4</remarks>
        ''' <history>2007/05/01</history>
        ''' ------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so when it is Nothing the new object also reaches the caller's
            ' variable. source has no Nothing check and must be set.
            If (dest Is Nothing) Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

            With dest

                ''' <property name="TrackID">
                .TrackID = source.TrackID

                ''' <property name="TrackType">
                .TrackType = source.TrackType

                ''' <property name="TrackName">
                .TrackName = source.TrackName

                ''' <property name="TrackInfo">
                .TrackInfo = source.TrackInfo

                ''' <property name="EnableTrackPassword">
                .EnableTrackPassword = source.EnableTrackPassword

                ''' <property name="TrackPassword">
                .TrackPassword = source.TrackPassword

                ''' <property name="TotalPrint">
                With .TotalPrint
                    ' This nested object and the ones below are written into, not created, so dest
                    ' must already hold them; each nested source object is read without a check as
                    ' well.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ''' <property name="BwPrint">
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ''' <property name="ColorPrint">
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ''' <property name="ColorSend">
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ''' <property name="BoxNumberLimit">
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' Copy, scan and print always share one value, derived only from the two V30 print
                ' flags.
                With .FunctionLimit
                    ''' <property name="EnableCopy">
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) Then
                        ' Both colour and black-and-white printing allowed gives All.
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint) Then
                        ' Black-and-white printing only gives BlackOnly.
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False) Then
                        ' ‚±‚Ìê‡‚Í‰½H
                        .EnableCopy2 = "All"
                        ' Colour without black-and-white also maps to All, the same as both
                        ' allowed, so the mapping produces no colour-only value.
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' With neither print flag set, all three functions are turned Off.
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ''' <property name="EnableScanFax">
                    If (source.ColorSend.IsSend) Then
                        ' The two send permissions never become Off. Colour sending allowed gives
                        ' All and anything else gives BlackOnly, whatever the print flags are.
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With

                ''' <property name="CopyCustomPattern">
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With

                ''' <property name="ScanCustomPattern">
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        ''' TypeCounter ƒI[ƒ_[ƒNƒ‰ƒX
        ''' </summary>
        ''' <param name="source">ŒÃƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">V‚¿ƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>V‚µ‚¢ƒR[ƒhƒIƒuƒWƒFƒNƒg</returns>
        ''' <remarks>v3 to v4</remarks>
        ''' <history>2007/03/15</history>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem passes Nothing here, so every call from there makes a new counter; a
            ' dest that is given is overwritten in place. source must not be Nothing.
            If (dest Is Nothing) Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            With dest

                ''' <property name="CounterType">
                .CounterType = source.CounterType
                ''' <property name="Count">
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        ''' ConvertSizeCounter ƒI[ƒ_[ƒNƒ‰ƒX
        ''' </summary>
        ''' <param name="source">ŒÃƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">V‚¿ƒR[ƒhƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>V‚µ‚¢ƒR[ƒhƒIƒuƒWƒFƒNƒg</returns>
        ''' <remarks>v3 to v4</remarks>
        ''' <history>2007/03/15</history>
        ''' --------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, copying SizeCode where that method copies
            ' CounterType; source must not be Nothing.
            If (dest Is Nothing) Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

            With dest

                ''' <property name="SizeCode">
                .SizeCode = source.SizeCode
                ''' <property name="Count">
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
