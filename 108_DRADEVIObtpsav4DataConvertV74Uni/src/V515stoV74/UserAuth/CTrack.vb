' Converts user-authentication track records from the V515s data model into the V74 data model.
' CreateCollection builds a new destination collection, converting every source item into a fresh
' object. MoveCollection instead overwrites destination items that already exist. It pairs source
' items flagged Appended, Modified or Deleted, in order, with destination items flagged Appended
' or Modified at or after a start index. ConvertItem does the per-record copy, delegating to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed
' down to ConvertTrackSetting, where it selects the function-limit strings.
Imports System
Imports DRADEVIO.bt.psa.v4

Namespace V515stoV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Passes Nothing as dest, so ConvertItem allocates a new V74 object for each item. A Nothing
    ''' source item adds Nothing to the result, and an empty source yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
        ByVal IsMonochrome As Boolean) _
            As DataObjectV74.Device.UserAuth.CTrackInfoCollection

        Dim ret As DataObjectV74.Device.UserAuth.CTrackInfoCollection = _
            New DataObjectV74.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV515s.Device.UserAuth.CTrackInfo In sourceList
            ret.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. destList is declared ByRef but is never
    ''' reassigned; only its existing items are modified.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal IsMonochrome As Boolean) _
            As Integer

        ' EditIdxList grows by one element per matching destination index through ReDim Preserve.
        ' ii counts the collected destination slots and jj counts the slots filled so far.
        Dim EditIdxList() As Integer = Nothing
        Dim ii As Integer = 0
        Dim jj As Integer = 0

        With destList

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' Example: with Count 5, a start index of 2, and items 2 and 4 flagged Appended or
                ' Modified, EditIdxList becomes {2,4} and ii is 2. Items flagged Deleted are never
                ' targets.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve EditIdxList(ii)
                            EditIdxList(ii) = i
                            ii += 1
                    End Select
                Next

                If ii > 0 Then
                    For Each sourceItem As DataObjectV515s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Stops once every collected slot is used, so surplus flagged
                                ' source items are ignored. Example: with three flagged source
                                ' items and two slots, the third is skipped and 2 is returned. If
                                ' there are fewer flagged source items than slots, the remaining
                                ' slots stay unchanged.
                                If jj >= ii Then Exit For
                                ' The return value is discarded because dest is not Nothing, so
                                ' ConvertItem writes straight into the existing destination
                                ' object.
                                ConvertItem(sourceItem, .Item(EditIdxList(jj)), IsMonochrome)
                                jj += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return jj

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing. TrackSetting is always replaced with a new object, even when dest is supplied.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV515s.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
        ByVal IsMonochrome As Boolean) _
            As DataObjectV74.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.CTrackInfo
        End If

        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' TrackCounter is rebuilt from scratch only when the source has one. When the source
            ' counter is Nothing, an existing dest counter is kept unchanged.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim ii As Integer = 0

                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is recreated and filled in source order. The source lists
                    ' are read without a Nothing check.
                    For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
                    Next
                End With

            End If

            ' The edit flag is mapped between the two enum types by the shared helper, not copied
            ' directly.
            .EditFlag = V515stoV74.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' source is dereferenced without a check, so it must not be Nothing. The nested parts of dest
    ''' are written into in place rather than replaced. When dest is Nothing, the new object is
    ''' handed back through ByRef as well as through the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
        ByVal IsMonochrome As Boolean) _
            As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        End If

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

            '==========================================
            'ColorSend
            '==========================================
            .ColorSend.IsSend = source.ColorSend.IsSend
            '==========================================

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit

                ' On a colour device, the copy and print strings come from the two IsPrint flags.
                ' Colour allowed gives "All" whatever the B/W flag is, B/W only gives "BlackOnly",
                ' and neither gives "Off". Example: ColorPrint.IsPrint False with BwPrint.IsPrint
                ' True sets all three fields to "BlackOnly".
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

                    '==========================================
                    'ColorSend
                    '==========================================
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                    '==========================================

                Else
                    ' On a monochrome device, copy and print are always "All" and the IsPrint
                    ' flags are ignored. Send and scan follow ColorSend exactly as in the colour
                    ' branch.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    '==========================================
                    'ColorSend
                    '==========================================
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                    '==========================================

                End If
            End With

            ' Custom patterns are always disabled and are not taken from the source.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False


        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. The object is created only when dest is Nothing, and
    ''' ByRef passes the new object back to the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Mirrors ConvertTypeCounter but copies the size code in place of the counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class
End Namespace
