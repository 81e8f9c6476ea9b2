' Converts user-authorization tracking entries from the V32 data objects into V74 data objects.
' CreateCollection builds a new V74 collection by running ConvertItem on every source entry.
' MoveCollection instead writes source entries into existing V74 entries in place, pairing them by
' their position among the edited entries. ConvertItem copies the setting through
' ConvertTrackSetting, rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through a shared helper. Every method is shared and
' keeps no state between calls.
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.BaseSet.Device

Namespace V32toV74.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Passing Nothing as the destination makes each source entry a new V74 object. Order and count
    ''' are kept, a Nothing source entry becomes a Nothing result entry, and an empty source gives
    ''' an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Example: start 2, destination entries
    ''' 2 to 4 flagged Appended, some other flag, and Modified give indexList {2, 4}. With three
    ''' qualifying source entries, only the first two are written and the result is 2. Only the
    ''' entries of destList are changed; the variable itself is never reassigned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection,
                                         ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' indexList grows by one slot for each match through ReDim Preserve, so it stays Nothing
        ' when nothing matches, and count is its length.
        Dim indexList() As Integer = Nothing
        Dim count As Integer = 0
        ' sourceIndex is both the number of source entries already written and the next slot in
        ' indexList to fill.
        Dim sourceIndex As Integer = 0
        ' Nothing is matched unless the start index is at or below the last index. With Count 5, start 4
        ' scans entry 4, but start 5 leaves the list untouched.
        If intStartIndex <= destList.Count - 1 Then
            ' 追加部分のインデックスリストを作成する
            For i As Integer = intStartIndex To destList.Count - 1
                ' Only entries flagged Appended or Modified receive data. Entries with any other
                ' flag are left as they are.
                If destList(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                       destList(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ReDim Preserve indexList(count)
                    indexList(count) = i
                    count += 1
                End If
            Next
            ' インデックスリストがある場合
            If count > 0 Then
                ' Source entries whose flag is none of the three listed are skipped and use no
                ' slot.
                For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                    Select Case source.EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The k-th source entry flagged Add, Update or OnlyCondition is
                            ' written into the k-th destination entry flagged Add or Update, so
                            ' both lists must list their edited entries in the same order. The
                            ' existing object is updated in place, so the return value is not
                            ' needed. Qualifying items beyond the last slot are not converted.
                            If sourceIndex >= count Then Exit For
                            ' The existing destination object is passed, so ConvertItem overwrites
                            ' its fields instead of creating a new entry.
                            ConvertItem(source, destList(indexList(sourceIndex)))
                            sourceIndex += 1
                    End Select
                Next
            End If
        End If

        ' This is 0 when the start index is past the end or when no destination entry qualifies.
        Return sourceIndex
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. When a destination is given, its TrackSetting is still
    ''' replaced by a new object, and its TrackCounter is replaced only when the source has one.
    ''' Otherwise the existing counter is left untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo,
                                        dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        With dest
            ' Nothing is passed here, so a new setting object is always built and any setting
            ' already on dest is discarded rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim count As Integer = 0
                    ' Each list is a new collection, so the destination's counters are replaced
                    ' rather than merged. Source items are copied in index order. The source lists
                    ' are read through Count, so they must not be Nothing.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(count), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(count), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(count), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(count), Nothing))
                    Next

                    ' Size counters follow the same rebuild pattern, through ConvertSizeCounter.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(count), Nothing))
                    Next
                End With
            End If

            ' The V32 flag is translated to the V74 enum by the shared helper rather than cast,
            ' because the two enums are different types.
            .EditFlag = UnityToUnity.V32toV74.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Scalar fields are copied directly. Nested settings such as TotalPrint and BoxNumberLimit are
    ''' written into dest's existing sub-objects, so dest, including a newly constructed one, must
    ''' already hold them. Because dest is ByRef, a caller's Nothing variable receives the new
    ''' object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting,
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit
				' The three function limits come from the two print flags. Both true gives All,
				' color only also gives All, black-and-white only gives BlackOnly, and neither
				' gives Off. Color permission alone is therefore enough for All.
				If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
					.EnableCopy2 = "BlackOnly"
					.EnablePrintSend2 = "BlackOnly"
					.EnablePrint2 = "BlackOnly"
				ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
					.EnableCopy2 = "All"
					.EnablePrintSend2 = "All"
					.EnablePrint2 = "All"
				Else
					.EnableCopy2 = "Off"
					.EnablePrintSend2 = "Off"
					.EnablePrint2 = "Off"
				End If

				' Fax and scan never become Off here. Without color send they fall back to
				' BlackOnly.
				If source.ColorSend.IsSend Then
					.EnableFaxSend2 = "All"
					.EnableScan2 = "All"
				Else
					.EnableFaxSend2 = "BlackOnly"
					.EnableScan2 = "BlackOnly"
				End If
			End With

			' V74からコピー・スキャンカスタムパターンを保持
			.CopyCustomPattern.IsEnable = False
			' Both pattern flags are set False for every converted setting. No source value is
			' read for them.
			.ScanCustomPattern.IsEnable = False
		End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest if it is Nothing. The source must
    ''' not be Nothing, because its fields are read directly.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter,
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, copying the size code instead of the counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter,
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
