' Converts user-authentication track records from the V512s data model into the V60 model.
' CreateCollection builds a new V60 collection from a source list. MoveCollection instead writes
' converted source records into existing destination entries flagged Modified or Deleted.
' ConvertItem does the per-record work, using ConvertTrackSetting for settings and
' ConvertTypeCounter and ConvertSizeCounter for each counter list. Each of these four converters
' fills the destination it is given, or a new object when given Nothing, and returns it.
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stoV60.UserAuth
''' <summary>
''' Holds only Shared methods and no fields, so calls share no state and need no order.
''' </summary>
Public Class CTrack

#Region "Public Function maniac"
    ''' <summary>
    ''' create new data object
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                                      ByVal IsMonochrome As Boolean _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection
        ' A new collection is made on every call, so the caller's earlier results are never
        ' changed.
        Dim col As New DataObjectV60.Device.UserAuth.CTrackInfoCollection

        For Each item As V512s.Device.UserAuth.CTrackInfo In sourceList
            ' Every source item is converted whatever its EditFlag, unlike MoveCollection. Passing
            ' Nothing as dest makes ConvertItem allocate a fresh V60 record for each item, and
            ' source order is kept.
            col.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return col
    End Function

    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean _
                                                    ) As Integer
        ' inti walks the destination, intj counts flagged destination slots, intdiff holds their
        ' indices and index counts the records moved.
        Dim inti As Integer
        Dim intj As Integer
        Dim intdiff() As Integer = Nothing
        intj = 0
        Dim index As Integer = 0

        ' Runs only when at least one entry lies at or after intStartIndex; otherwise nothing
        ' changes and 0 is returned.
        If intStartIndex < destList.Count Then
            ' create flag list index
            For inti = intStartIndex To destList.Count - 1
                ' Only Modified and Deleted destination entries become targets; entries with any
                ' other flag are left alone. For example, with intStartIndex 4 and flags None,
                ' Deleted, Modified at 4, 5, 6, intdiff becomes {5, 6} and intj becomes 2.
                Select Case destList.Item(inti).EditFlag
                    Case V60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         V60.Device.Common.CEnumDefine.EEditFlag.Deleted

                        ' ReDim Preserve grows the array by one slot per hit and keeps earlier
                        ' indices. When nothing matches, intdiff stays Nothing, which is why the
                        ' move step is guarded by intj > 0.
                        ReDim Preserve intdiff(intj)
                        intdiff(intj) = inti
                        intj = intj + 1

                End Select
            Next

            ' first, restore list state at weeded out condition
            If intj > 0 Then
                ' move
                For Each objSource As V512s.Device.UserAuth.CTrackInfo In sourceList
                    ' Pairing is by position: the nth flagged source entry overwrites the nth
                    ' flagged destination index. For example, with destination flags at 3 and 5
                    ' and two flagged source entries, they go to 3 and 5 and 2 is returned. Flagged
                    ' source entries left over once the intj slots are used are not moved.
                    Select Case objSource.EditFlag
                        ' The source side also accepts Appended, so an appended source record can
                        ' fill a Modified or Deleted slot. Unflagged source records are skipped
                        ' and use up no slot.
                        Case V512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             V512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             V512s.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Leaving once index reaches intj keeps intdiff(index) in range.
                            If index >= intj Then Exit For
                            ' The result is discarded because ConvertItem writes straight into the
                            ' existing destination object. That includes its EditFlag, which then
                            ' comes from the source record.
                            Call ConvertItem(objSource, destList(intdiff(index)), IsMonochrome)
                            index += 1

                    End Select
                Next
            End If
        End If

        ' Returns how many records were moved. The count is 0 when intStartIndex is at or past the
        ' end of destList or when no destination slot is flagged.
        Return index
    End Function

#End Region

#Region "Data convert method"

    Public Overloads Shared Function ConvertItem( _
                                            ByVal source As V512s.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As V60.Device.UserAuth.CTrackInfo _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As V60.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V60.Device.UserAuth.CTrackInfo

        Dim inti As Integer

        With dest
            ' Nothing is passed as the setting's dest, so the destination's TrackSetting is always
            ' replaced by a new object rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter keeps whatever it already held.
            ' For an in-place move, that means the old counters stay.
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object is built each time, so the five lists are rebuilt from
                ' scratch rather than merged with existing entries.
                .TrackCounter = New V60.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    inti = 0
                    ' Each list is converted element by element in source order; an empty source
                    ' list gives an empty destination list.
                    .TotalCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For inti = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(inti), Nothing))
                    Next

                    .CopyCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For inti = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(inti), Nothing))
                    Next

                    .PrintCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For inti = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(inti), Nothing))
                    Next

                    .ScanFaxCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For inti = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(inti), Nothing))
                    Next

                    ' Size counters use ConvertSizeCounter; the other four lists hold type
                    ' counters.
                    .TotalSizeCounterList = New V60.Device.UserAuth.Parameter.CSizeCounterCollection
                    For inti = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(inti), Nothing))
                    Next

                End With
            End If

            ' The V60 flag is derived from the source flag through GetEditFlag; the counter-clear
            ' request is copied unchanged.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    Public Overloads Shared Function ConvertTrackSetting(ByVal source As V512s.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As V60.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByVal IsMonochrome As Boolean _
                                                         ) As V60.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller passing a Nothing variable receives the new object in it as
        ' well as in the return value.
        If dest Is Nothing Then dest = New V60.Device.UserAuth.Parameter.CTrackSetting

        With dest
            ' Identity, name, info and password fields are copied as they are.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' The limit groups are updated member by member on dest's own sub-objects rather than
            ' replaced.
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

            ' For a colour device, copy, print and print-send become "All" whenever colour
            ' printing is allowed, "BlackOnly" when only black-and-white printing is, and "Off"
            ' when neither is. For example, ColorPrint.IsPrint False with BwPrint.IsPrint True
            ' gives "BlackOnly".
            With .FunctionLimit
                If IsMonochrome = False Then
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Scan and fax send depend only on ColorSend.IsSend: "All" when set, otherwise
                    ' "BlackOnly". The same rule is repeated in the monochrome branch.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device the three print-type functions are always "All", and
                    ' both print flags are ignored.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If

            End With
            ' Both custom patterns are always disabled; no source field is read for them.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V512s.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As V60.Device.UserAuth.Parameter.CTypeCounter _
                                                        ) As V60.Device.UserAuth.Parameter.CTypeCounter
        ' Same pattern as the other converters: fill the given counter or a new one, then return
        ' it.
        If dest Is Nothing Then dest = New V60.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' Type and count are copied unchanged.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V512s.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V60.Device.UserAuth.Parameter.CSizeCounter _
                                                        ) As V60.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters follow the same fill-or-create rule.
        If dest Is Nothing Then dest = New V60.Device.UserAuth.Parameter.CSizeCounter

        With dest
            ' Size code and count are copied unchanged.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
