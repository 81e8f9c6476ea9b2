' Converts user-auth track records from V511s to V63. ConvertItem is the core: it builds or fills
' one V63 record, takes its settings from ConvertTrackSetting and rebuilds each counter list
' through ConvertTypeCounter or ConvertSizeCounter. CreateCollection calls ConvertItem once per
' source item to make a new collection. MoveCollection instead writes converted items into chosen
' slots of an existing V63 collection. The IsMonochrome flag is passed down unchanged and only
' affects how ConvertTrackSetting derives the function limits.
Imports DRADEVIO.bt.psa.v4

Namespace V511stoV63.UserAuth
Public Class CTrack

#Region "変換メソッド"

    ''' <summary>
    ''' Each item gets a fresh V63 record because Nothing is passed as dest; the result keeps source
    ''' order, and a Nothing source item is passed to Add as Nothing.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV63.Device.UserAuth.CTrackInfoCollection
        For Each srcItem As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(srcItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many slots were overwritten. Example: dest has five items, the start index is 2,
    ''' and items 2 and 4 are flagged Appended or Modified, so arIndex becomes {2, 4}. If the source
    ''' items are flagged Registered, Modified, Deleted and Appended, the first goes into slot 2 and
    ''' the third into slot 4. The Modified one is skipped, the loop stops at the fourth, and the
    ''' function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intCount As Integer = 0
        Dim arIndex As Integer() = Nothing
        Dim Index As Integer = 0

        With destList
            ' Only runs when intStartIndex is at or before the last element; a start index past
            ' the last element returns 0 and changes nothing.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Only slots flagged Appended or Modified in V63 terms are collected, in
                    ' ascending index order; ReDim Preserve grows arIndex by one for each hit, so
                    ' it stays Nothing when none match.
                    Select Case CType(.Item(i).EditFlag, DataObjectV63.Device.Common.CEnumDefine.EEditFlag)
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arIndex(Index)
                            arIndex(Index) = i
                            Index += 1
                    End Select
                Next
                If Index > 0 Then
                    ' Source items flagged None, Delete or Add fill the collected slots in order,
                    ' so the Nth such source item overwrites the Nth collected slot. Those beyond
                    ' the collected slots are not converted.
                    For Each item As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case CType(item.EditFlag, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag)
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                                If intCount >= Index Then Exit For
                                ' The V63 item is filled in place, so the collection's existing
                                ' object is updated rather than replaced, and its EditFlag is
                                ' overwritten from the source item.
                                ConvertItem(item, .Item(arIndex(intCount)), IsMonochrome)
                                intCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intCount
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing without touching dest. When dest is given, its TrackSetting
    ''' is always replaced by a new object. Its TrackCounter is replaced only when the source has
    ''' one, so otherwise the old counter stays.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo, _
                                               ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
        Dim i As Integer
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CTrackInfo
        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each of the five counter lists is rebuilt as a new collection, so dest never
                    ' shares a list with the source; items keep their index order, and an empty
                    ' source list gives an empty list.
                    .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If
            ' The edit flag and the counter-clear flag are set after the counters, whether or not
            ' the source had a TrackCounter.
            .EditFlag = UnityToUnity.V511stoV63.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so a new CTrackSetting created here also reaches the caller's variable;
    ''' ConvertItem passes Nothing, so it always gets a new one. Only the listed sub-settings are
    ''' copied, and TotalPrint carries its limit values only.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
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
                ' In colour mode, copy, print and print-send follow the two print flags. If colour
                ' printing is allowed, all three are All whatever the black-and-white flag says;
                ' black-and-white only gives BlackOnly, and neither gives Off. Example:
                ' ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly for all three.
                If Not IsMonochrome Then
                    'FW1.0 #25623 RAPS3500] V6.9.0.0_SWB対応 パラメータのRAPS変換の不具合 start
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'FW1.0 #25623 RAPS3500] V6.9.0.0_SWB対応 パラメータのRAPS変換の不具合 end

                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' In monochrome mode the print flags are ignored and copy, print and
                    ' print-send are always All; fax send and scan follow ColorSend.IsSend as in
                    ' colour mode, All when set and BlackOnly otherwise.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' The custom copy and scan patterns are always switched off rather than copied from
            ' the source.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when it is Nothing; because dest is
    ''' ByRef, that new object is also handed back through the argument. ConvertItem passes Nothing,
    ''' so each counter is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying size code and count instead.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
