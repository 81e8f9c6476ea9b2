' Converts V40 user-authentication track records, meaning their settings, usage counters and edit
' state, into V72 track objects. CreateCollection builds a new V72 collection, while
' MoveCollection overwrites selected entries already in a V72 collection. Both routes go through
' ConvertItem, which uses ConvertTrackSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for each counter entry. Each Convert method fills the dest it is given or
' creates a new one when dest is Nothing.
Option Strict On
Option Explicit On


Namespace V40toV72.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Converts every source item in order into a new V72 object, because ConvertItem gets
        ''' Nothing as dest; a Nothing item is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Works in two passes: it records the indices of destination entries from intStartIndex
        ''' onward that are flagged Modified or Deleted, then fills those slots in order with source
        ''' items flagged Appended, Modified or Registered. Example: Count 5, start 2, entries 2 and
        ''' 4 flagged, source flags Appended, Deleted, Modified, Registered gives slots {2,4},
        ''' filled by the first and third items, and the fourth stops the loop, so 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer

            ' Grows by one element per matching slot and stays Nothing when none match, which the
            ' intCounter check guards.
            Dim intDestIndex() As Integer = Nothing
            Dim intCounter As Integer = 0
            Dim intSourceCount As Integer = 0
            Dim i As Integer
            With destList
                ' Runs only when intStartIndex is below Count; otherwise nothing is
                ' converted and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intDestIndex(intCounter)
                                intDestIndex(intCounter) = i
                                intCounter += 1
                        End Select
                    Next
                    If intCounter > 0 Then
                        For Each item As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Once every recorded slot is filled, any remaining eligible
                                    ' source items are left unconverted.
                                    If intSourceCount >= intCounter Then Exit For
                                    ' The existing destination object is updated in place, so the
                                    ' return value is not needed.
                                    ConvertItem(item, .Item(intDestIndex(intSourceCount)))
                                    intSourceCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count of source items written, never more than the number of slots found.
            Return intSourceCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV40.Device.UserAuth.CTrackInfo, dest As DataObjectV72.Device.UserAuth.CTrackInfo) As DataObjectV72.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting instead of
                ' updating the one dest already holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest's TrackCounter is left as it was, so a reused
                ' dest keeps its earlier counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each counter list is a new collection, so a reused dest loses its
                        ' earlier entries; source lists are read directly and must not be Nothing.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            ' Each entry becomes a new V72 counter, keeping the source order and
                            ' count.
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If


                ' The edit flag is mapped between the two versions' enums instead of being
                ' assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies identity, password, limit and send settings from source, derives the
        ''' FunctionLimit strings from the print permissions, and switches off the custom patterns.
        ''' source and its sub-objects are read without checks, so they must be set.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The limit sub-objects are read from dest, not created here, and their fields are
                ' overwritten one by one.
                Dim t As DataObjectV72.Device.UserAuth.Parameter.CTotalPrint = .TotalPrint
                t.Limit = source.TotalPrint.Limit
                t.IsLimitOn = source.TotalPrint.IsLimitOn

                Dim bw As DataObjectV72.Device.UserAuth.Parameter.CBwPrint = .BwPrint
                bw.IsLimitOn = source.BwPrint.IsLimitOn
                bw.IsPrint = source.BwPrint.IsPrint
                bw.Limit = source.BwPrint.Limit

                Dim color As DataObjectV72.Device.UserAuth.Parameter.CColorPrint = .ColorPrint
                color.IsLimitOn = source.ColorPrint.IsLimitOn
                color.IsPrint = source.ColorPrint.IsPrint
                color.Limit = source.ColorPrint.Limit

                .ColorSend.IsSend = source.ColorSend.IsSend

                Dim box As DataObjectV72.Device.UserAuth.Parameter.CTrackBoxLimit = .BoxNumberLimit
                box.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                box.Limit = source.BoxNumberLimit.Limit
                box.LimitOn = source.BoxNumberLimit.LimitOn
                box.LimitValue = source.BoxNumberLimit.LimitValue

                Dim FL As DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = .FunctionLimit
                ' Colour permission wins: colour with or without black-and-white gives "All",
                ' black-and-white alone gives "BlackOnly", and neither gives "Off". Example:
                ' colour on and black-and-white off yields "All", the same as both on.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    FL.EnableCopy2 = "All"
                    FL.EnablePrintSend2 = "All"
                    FL.EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    FL.EnableCopy2 = "BlackOnly"
                    FL.EnablePrintSend2 = "BlackOnly"
                    FL.EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    FL.EnableCopy2 = "All"
                    FL.EnablePrintSend2 = "All"
                    FL.EnablePrint2 = "All"
                Else
                    FL.EnableCopy2 = "Off"
                    FL.EnablePrintSend2 = "Off"
                    FL.EnablePrint2 = "Off"
                End If

                ' Fax and scan get "All" with colour send and "BlackOnly" without it; this branch
                ' never sets "Off".
                If source.ColorSend.IsSend Then
                    FL.EnableFaxSend2 = "All"
                    FL.EnableScan2 = "All"
                Else
                    FL.EnableFaxSend2 = "BlackOnly"
                    FL.EnableScan2 = "BlackOnly"
                End If
                ' Only the local variable is cleared; the values written to dest's FunctionLimit
                ' stay.
                FL = Nothing

                'pattern
                .CopyCustomPattern.IsEnable = False
                ' Both custom patterns are disabled whatever the source holds, since no V40 field
                ' feeds them.
                .ScanCustomPattern.IsEnable = False
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies CounterType and Count into dest, or into a new counter when dest is Nothing;
        ''' because dest is ByRef, a caller's variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies SizeCode and Count in the same way, reusing dest when given and creating a
        ''' counter otherwise.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
