' Converts user-authentication track data from the V401 data objects into the V50 data objects.
' CreateCollection builds a new V50 collection from a V401 one. MoveCollection instead writes
' converted V401 entries into existing V50 entries that carry a particular edit flag. Both rely on
' ConvertItem, which copies one track's settings through ConvertTrackSetting and its counter lists
' through ConvertTypeCounter and ConvertSizeCounter. Every member is Shared and keeps no state
' between calls, so the methods can be called in any order.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4

Namespace V401toV50.UserAuth
    ''' <summary>
    ''' All members are Shared, so the class is used without creating an instance.
    ''' </summary>
    Public Class CTrack

#Region "Methods"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' convert collection method
        ''' </summary>
        ''' <param name="sourceList">source list</param>
        ''' <returns>new collection </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) _
        As DataObjectV50.Device.UserAuth.CTrackInfoCollection

            ' The result always holds exactly as many items as sourceList, in the same order.
            Dim ret As New DataObjectV50.Device.UserAuth.CTrackInfoCollection

            Dim source As DataObjectV401.Device.UserAuth.CTrackInfo
            For Each source In sourceList
                ' Each item becomes a new V50 object because dest is Nothing; a Nothing source
                ' entry adds a Nothing item rather than being skipped.
                ret.Add(ConvertItem(source, Nothing))
            Next

            Return ret

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' move data method
        ''' </summary>
        ''' <param name="sourceList">target collection</param>
        ''' <param name="destList">current collection for UI</param>
        ''' <param name="intStartIndex">start index of destList</param>
        ''' <returns>end index of destList</returns>
        ''' <remarks>
        ''' <list>
        ''' <item>request</item>
        ''' </list>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) _
        As Integer

            Dim i As Integer
            ' The index list stays Nothing until the first matching slot is found, and then grows
            ' by one element for each match through ReDim Preserve.
            Dim intDestIndexList() As Integer = Nothing
            Dim intDestIndexCnt As Integer = 0
            Dim intCnt As Integer = 0

            With destList
                ' Nothing is written and 0 is returned unless intStartIndex is a valid index
                ' of destList, that is, unless at least one entry lies from intStartIndex
                ' on.
                If intStartIndex <= .Count - 1 Then
                    ' The first pass only records which destList positions may be overwritten;
                    ' nothing is converted yet.
                    For i = intStartIndex To .Count - 1

                        ' Only items whose EditFlag equals Modified are recorded as slots; items
                        ' with any other flag are never touched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified,
                                DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                '編集対象の場合のみ
                                ReDim Preserve intDestIndexList(intDestIndexCnt)
                                intDestIndexList(intDestIndexCnt) = i
                                intDestIndexCnt += 1
                        End Select

                    Next

                    ' With no recorded slot, sourceList is not read at all and 0 is returned.
                    If intDestIndexCnt > 0 Then
                        Dim source As DataObjectV401.Device.UserAuth.CTrackInfo
                        For Each source In sourceList
                            ' A source whose flag is not listed is skipped without using up a
                            ' slot, so the next qualifying source still takes that slot.
                            Select Case source.EditFlag
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Each written source takes the next collected slot in order
                                    ' and is converted into that existing object; once every slot
                                    ' is filled, the rest are left out. Example: start 2, Count 6,
                                    ' Edit at 3 and Move at 5, two Add sources: they land in items
                                    ' 3 and 5.
                                    If intCnt >= intDestIndexCnt Then Exit For
                                    ' Because dest is an existing object, ConvertItem updates it
                                    ' in place and its return value can be ignored; the reference
                                    ' stored in destList does not change.
                                    ConvertItem(source, .Item(intDestIndexList(intCnt)))
                                    intCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of entries overwritten, which is never more than the number
            ' of slots. For example, 3 slots and 5 qualifying sources return 3, and 0 slots return
            ' 0.
            Return intCnt

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' convert item method
        ''' </summary>
        ''' <param name="source">source item</param>
        ''' <returns>new item </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) _
        As DataObjectV50.Device.UserAuth.CTrackInfo

            Dim ret As DataObjectV50.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then     'Nothing case
                ret = Nothing
                Exit Function
            End If

            ' A missing dest (as from CreateCollection) gets a fresh object; a supplied dest has
            ' its fields overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CTrackInfo()
            End If

            Dim i As Integer
            With dest
                ' TrackSetting is always replaced by a newly built object, not updated inside the
                ' existing one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, TrackCounter is not assigned, so a reused dest
                ' keeps its earlier counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'Collection for HDD 
                        i = 0
                        ' Each counter list is rebuilt from an empty collection, so entries from a
                        ' reused dest are dropped and source order is kept.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        'No Data for History
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters are copied the same way as the type counters, through
                        ' ConvertSizeCounter.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated by the shared helper after the content has been
                ' copied, and the counter-clear request is copied as it is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ret = dest

            Return ret

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' convert item method
        ''' </summary>
        ''' <param name="source">source item</param>
        ''' <returns>new item </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
        As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            Dim ret As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                ' source and its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' parts are dereferenced without a check, so all of them must be non-Nothing.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The sub-objects of dest are written field by field rather than replaced, so the
                ' objects it already holds are the ones that get filled.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With   'With .TotalPrint

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With   'With .BwPrint

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With   'With .ColorPrint

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With   'With .ColorSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With   'With .BoxNumberLimit

                With .FunctionLimit
                    ' The three print-related limits are derived from both print switches. Color
                    ' on gives "All" whatever the black-and-white switch is; color off with
                    ' black-and-white on gives "BlackOnly", so ColorPrint False and BwPrint True
                    ' yields "BlackOnly"; both off gives "Off".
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
                    ' Fax sending and scanning never become "Off": a source that disallows color
                    ' sending still maps to "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With   'With .FunctionLimit

                'No Data for UI
                With .CopyCustomPattern
                    ' The V401 source carries no custom patterns, so both are always switched off
                    ' regardless of any earlier value in dest.
                    .IsEnable = False
                End With   'With .CopyCustomPattern

                With .ScanCustomPattern
                    .IsEnable = False
                End With   'With .ScanCustomPattern

            End With   'With dest


            ret = dest

            Return ret

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' convert item method
        ''' </summary>
        ''' <param name="source">source item</param>
        ''' <returns>new item </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
        As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Dim ret As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' As in ConvertTrackSetting, a variable passed as dest receives the new object when it
            ' held Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the type and the count are copied; source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ret = dest

            Return ret

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' convert item method
        ''' </summary>
        ''' <param name="source">source item</param>
        ''' <returns>new item </returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
        As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Dim ret As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                ' A variable passed as dest that held Nothing receives this new object.
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' The size code and the count are copied unchanged; source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ret = dest

            Return ret

        End Function

#End Region

    End Class

End Namespace
