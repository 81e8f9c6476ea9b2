' Converts V61 track records into V72 track records, either into a new collection or by
' overwriting chosen entries of an existing V72 collection. CreateCollection and MoveCollection
' both pass each source item to ConvertItem. ConvertItem copies the settings through
' ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is handed down to ConvertTrackSetting, where it
' decides how "BlackOnly" function limits are carried over. Every method is Shared and works only
' on its arguments, so no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V61toV72.Common.CCommon

Namespace V61toV72.UserAuth
    ''' <summary>
    ''' Holds no fields, only Shared conversion functions, so calls may be made in any order.
    ''' </summary>
    Public Class CTrack
#Region "Method-Mapping"
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList">source</param>
        ''' <param name="IsMonochrome">is mono</param>
        ''' <returns>list</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim itm As DataObjectV61.Device.UserAuth.CTrackInfo = Nothing
            Dim ret As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
            ' ConvertItem gets Nothing as dest, so a new V72 object is built for each source item.
            ' A Nothing item makes ConvertItem return Nothing, and that Nothing is passed to Add
            ' as is.
            For Each itm In sourceList
                ret.Add(ConvertItem(itm, Nothing, IsMonochrome))
            Next
            ' The result holds one entry per source item, in source order.
            Return ret
        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList">source</param>
        ''' <param name="destList">destination</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <param name="IsMonochrome">is mono</param>
        ''' <returns>counter</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim itm As DataObjectV61.Device.UserAuth.CTrackInfo = Nothing
            ' Holds the positions in destList, from intStartIndex on, whose entries are flagged
            ' Appended or Modified. These are the only slots that source items may overwrite.
            Dim intAddIndexList() As Integer = Nothing
            Dim intAddCount As Integer = 0
            ' Serves both as the cursor into intAddIndexList and as the returned count of
            ' overwritten entries.
            Dim idxMove As Integer = 0

            ' Nothing is moved and 0 is returned unless intStartIndex is at most the last index. For
            ' example, with 5 entries a start of 4 is scanned but a start of 5 is not.
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Entries with any other flag get no slot, so MoveCollection never overwrites
                    ' them.
                    Select Case destList(i).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve with upper bound intAddCount grows the array by
                            ' exactly one slot and keeps earlier values. For example, destination
                            ' flags Registered, Appended, Modified with start 0 give slots {1, 2}
                            ' and a count of 2.
                            ReDim Preserve intAddIndexList(intAddCount)
                            intAddIndexList(intAddCount) = i
                            intAddCount = intAddCount + 1
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intAddIndexList(intAddCount)
                            intAddIndexList(intAddCount) = i
                            intAddCount = intAddCount + 1
                    End Select
                Next
                ' When there are no slots, sourceList is not read at all and 0 is returned.
                If intAddCount > 0 Then
                    For Each itm In sourceList
                        Select Case itm.EditFlag
                            ' Only source items flagged Registered, Deleted or Modified are
                            ' consumed. Items with other flags are skipped and use no slot.
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered,
                            DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted,
                            DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every slot is filled, the remaining source items are
                                ' ignored.
                                If idxMove >= intAddCount Then Exit For
                                ' The return value is discarded, so the update relies on
                                ' ConvertItem writing into the object passed as dest. With source
                                ' flags Registered, Appended, Deleted and slots {1, 2}, source
                                ' item 0 fills destination 1 and source item 2 fills destination
                                ' 2, and 2 is returned.
                                ConvertItem(itm, destList(intAddIndexList(idxMove)), IsMonochrome)
                                idxMove = idxMove + 1
                        End Select
                    Next
                End If
            End If
            ' Never more than the number of slots found, and never more than the number of
            ' eligible source items.
            Return idxMove
        End Function

        ''' <summary>
        ''' Convert Item class
        ''' </summary>
        ''' <param name="source">Copy Source Class</param>
        ''' <param name="dest">Copy Dest Class</param>
        ''' <returns>dest or Nothing(source is Nothing)</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV61.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV72.Device.UserAuth.CTrackInfo
            Dim ret As DataObjectV72.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing

            ' When a dest is supplied, the existing object is reused, so its properties not
            ' written below keep their old values.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            With dest
                ' Nothing is passed as dest, so a new setting object always replaces the previous
                ' one, even when dest was supplied.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without a source counter, dest.TrackCounter is not assigned, so an existing dest
                ' keeps its old counter.
                If source.TrackCounter IsNot Nothing Then
                    ' A fresh counter object is made, so old counter lists are replaced rather
                    ' than merged.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim j As Integer = 0

                        ' Each list starts empty and is filled in source order. An empty source
                        ' list gives an empty destination list.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter rather than
                        ' ConvertTypeCounter, because the list holds size-keyed entries.
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With
                End If
                ' The V61 edit flag is translated to the V72 enumeration by GetEditFlag rather
                ' than copied, because the two versions use separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ret = dest
            Return ret
        End Function

        ''' <summary>
        ''' Convert Item class
        ''' </summary>
        ''' <param name="source">Copy Source Class</param>
        ''' <param name="dest">Copy Dest Class</param>
        ''' <param name="IsMonochrome">Is Mono</param>
        ''' <returns>dest or Nothing(source is Nothing)</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean) _
        As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so an object created here is also seen by the caller's variable.
            ' ConvertItem passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested groups are written into the sub-objects dest already holds, not
                ' replaced. Each of them must therefore be non-Nothing on dest, or these
                ' assignments fail.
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
                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                ' unchanged.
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' For a colour device, the three colour-sensitive modes are copied verbatim.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For a monochrome device, the value "BlackOnly" becomes "All", and any
                        ' other value, including Nothing, passes through unchanged. For example,
                        ' "BlackOnly" for EnableCopy2 is written as "All".
                        .EnableCopy2 = If(source.FunctionLimit.EnableCopy2 = "BlackOnly", "All", source.FunctionLimit.EnableCopy2)
                        .EnablePrint2 = If(source.FunctionLimit.EnablePrint2 = "BlackOnly", "All", source.FunctionLimit.EnablePrint2)
                        .EnablePrintSend2 = If(source.FunctionLimit.EnablePrintSend2 = "BlackOnly", "All", source.FunctionLimit.EnablePrintSend2)
                    End If
                    ' The scan and fax send modes are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert Item class
        ''' </summary>
        ''' <param name="source">Copy Source Class</param>
        ''' <param name="dest">Copy Dest Class</param>
        ''' <returns>dest or Nothing(source is Nothing)</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
        As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Follows the same reuse-or-create pattern as ConvertTrackSetting. Every call in this
            ' class passes Nothing, so a new counter is always made.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert Item class
        ''' </summary>
        ''' <param name="source">Copy Source Class</param>
        ''' <param name="dest">Copy Dest Class</param>
        ''' <returns>dest or Nothing(source is Nothing)</returns>
        ''' <remarks>V61 to V72</remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
        As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Creates a new size counter when none is passed. Each call in ConvertItem passes
            ' Nothing, so this always happens there.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' The size code and its count are copied as they are, with no mapping between the
                ' versions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region
    End Class
End Namespace
