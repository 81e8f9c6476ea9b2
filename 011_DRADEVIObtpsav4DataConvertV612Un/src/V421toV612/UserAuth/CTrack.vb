' Converts user-auth track records from the V421 data model into the V612 model. CreateCollection
' builds a new V612 collection, while MoveCollection writes source records over existing
' destination entries flagged Appended or Modified; both go through ConvertItem. ConvertItem
' copies the settings through ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag passes unchanged down to
' ConvertTrackSetting, where it decides how the V421 print and send permissions become V612
' function limits. All methods are shared and keep no state between calls.
Namespace V421toV612.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a new V612 collection holding one converted item per source item, in source
        ''' order, with IsMonochrome passed through to each conversion.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
            For Each Item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, and that Nothing is
                ' added as an entry, so the counts of both collections stay equal.
                destList.Add(ConvertItem(Item, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source records were written over existing destination entries; destList
        ''' is never reassigned, only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim n As Integer = 0
            ' Grows by one element per match, so it ends holding exactly n indices in ascending
            ' order, or stays Nothing when n is 0.
            Dim intEditNumberList As Integer() = Nothing
            Dim MoveCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned unless at least one destination entry lies
                ' at or after intStartIndex.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified are collected as
                        ' targets; entries with any other flag are left untouched. For example,
                        ' with intStartIndex 2 and flags Appended, Registered, Modified, Appended
                        ' at indices 2 to 5, the collected list is 2, 4, 5 and n is 3.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ReDim Preserve intEditNumberList(n)
                                    intEditNumberList(n) = i
                                    n += 1
                            Case Else
                        End Select
                    Next

                    If n > 0 Then
                        ' Source entries are read in collection order, so with the list 2, 4, 5
                        ' the first three qualifying source entries land on indices 2, 4 and 5 in
                        ' turn.
                        For Each Item As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                            Select Case Item.EditFlag
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The nth source entry flagged None, Add or Update overwrites
                                    ' the destination entry at the nth collected index. Source
                                    ' entries with any other flag use no slot. Such source entries
                                    ' beyond the collected indices are not moved.
                                    If MoveCount >= n Then Exit For
                                    ' The returned item is discarded here; the existing
                                    ' destination item is passed as dest so ConvertItem fills it
                                    ' instead of creating a new one.
                                    ConvertItem(Item, .Item(intEditNumberList(MoveCount)), IsMonochrome)
                                    MoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Never exceeds n, and is lower than n when the source has fewer qualifying entries
            ' than collected targets.
            Return MoveCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new item when dest is
        ''' Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CTrackInfo()
            End If

            Dim i As Integer

            With dest
                ' Always passes Nothing, so the settings object is replaced by a new one rather
                ' than updated in place. source.TrackSetting must be non-null, since
                ' ConvertTrackSetting reads its fields without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each of the five counter lists is created anew and refilled item by
                        ' item, so any counters already in the destination are replaced, not
                        ' merged; every source list must be non-null.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two versions' enums by the shared helper
                ' rather than cast directly.
                .EditFlag = DataConvertV612.UnityToUnity.V421toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies identity, name, password and limits field by field, then derives the V612
        ''' function limits from the V421 print and send flags. Each nested member of dest, such as
        ''' TotalPrint and FunctionLimit, must already exist, as the code writes into it without
        ''' creating it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' TotalPrint carries only a limit and its switch; the black-and-white and colour
                ' blocks also carry IsPrint.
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
                    If Not IsMonochrome Then
                        'カラー対応モデルの機能情報変換
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and print send depend only on ColorSend.IsSend: True gives
                        ' "All", False gives "BlackOnly".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        'モノクロモデルの機能情報変換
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

                ' Both custom patterns are always switched off, as V421 has no source field for
                ' them.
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
        ''' Copies the counter type and count into dest, creating it when Nothing; because dest is
        ''' ByRef, a caller's Nothing variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
