' Converts user-authentication track records from the V30 data objects into their V72
' counterparts. CreateCollection builds a fresh V72 collection, while MoveCollection overwrites
' existing V72 entries flagged Deleted or Registered in place. Both hand each record to
' ConvertItem. ConvertItem copies the counters and edit state, and it delegates the settings to
' ConvertTrackSetting, which also derives the V72 function-limit strings from the V30 print and
' send flags. ConvertTypeCounter and ConvertSizeCounter copy single counter entries; here they are
' only ever called with a Nothing destination, so each call yields a new object.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V30toV72.UserAuth

    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' Converts the source records, in order, into newly created V72 items. A Nothing source
        ''' record makes ConvertItem return Nothing, and that Nothing is still passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
            For Each data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                ret.Add(ConvertItem(data, Nothing))
            Next
            Return ret
        End Function
#End Region

#Region "MoveCollection(Move Collection)"
        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: destList holds 5 items,
        ''' intStartIndex is 2, and items 2 and 4 are flagged Deleted. destUpdateIndex becomes {2,
        ''' 4}, the first two matching source records are converted into items 2 and 4, and the
        ''' result is 2. Items keep their positions, so destList itself is never reassigned despite
        ''' being ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                                   ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal intStartIndex As Integer) As Integer

            ' Holds the indexes of reusable destination slots, grown one element at a time with
            ' ReDim Preserve. It stays Nothing when no slot qualifies.
            Dim destUpdateIndex() As Integer = Nothing
            Dim intCountDestUpdateIndex As Integer = 0
            ' Counts the slots filled so far. It also serves as the next index into
            ' destUpdateIndex and as the return value.
            Dim intIndexAdd As Integer = 0

            ' Nothing is reused unless intStartIndex is at most the last index of destList;
            ' otherwise the result is 0.
            If intStartIndex < destList.Count Then
                For i As Integer = intStartIndex To destList.Count - 1
                    Dim eFlagStatus As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag = destList.Item(i).EditFlag
                    ' Only destination items whose edit flag is Deleted or Registered are
                    ' collected as reusable; every other item keeps its data.
                    If eFlagStatus = bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted OrElse _
                    eFlagStatus = bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ReDim Preserve destUpdateIndex(intCountDestUpdateIndex)
                        destUpdateIndex(intCountDestUpdateIndex) = i
                        intCountDestUpdateIndex = intCountDestUpdateIndex + 1
                    End If
                Next

                ' With no reusable slot, the source list is not read at all and 0 is returned.
                If intCountDestUpdateIndex > 0 Then
                    For Each sourceData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                        ' Each source record flagged NoChange, Logic or Update takes the next free
                        ' slot; records with any other flag are skipped and use no slot. Once every
                        ' reusable slot is filled, the remaining records are not moved.
                        Select Case sourceData.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intIndexAdd >= intCountDestUpdateIndex Then Exit For
                                ' ConvertItem writes straight into the existing destination
                                ' object, so the change shows up in destList without assigning
                                ' anything back; its return value is not needed here.
                                ConvertItem(sourceData, destList.Item(destUpdateIndex(intIndexAdd)))
                                intIndexAdd = intIndexAdd + 1
                        End Select
                    Next
                End If
            End If

            Return intIndexAdd

        End Function
#End Region

#Region "Convert for Item"
        ''' <summary>
        ''' Fills dest in place when one is given, otherwise a new item, and returns it. A Nothing
        ''' source returns Nothing without touching dest. TrackSetting is always replaced by a
        ''' freshly built object. TrackCounter is replaced only when the source has one, so a reused
        ''' dest otherwise keeps its old counter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                               ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo) _
                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo()
            End If

            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each of the five counter lists is rebuilt from scratch rather than
                        ' merged. Entries from a reused dest are therefore dropped, and each new
                        ' list follows the source's order and length; an empty source list gives
                        ' an empty new collection.
                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The V30 flag is mapped through CCommon.GetEditFlag instead of being assigned
                ' directly, because the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function
#End Region

#Region "Convert for Item in Collection"
        ''' <summary>
        ''' Copies the scalar fields and writes the nested limit groups field by field into the
        ''' sub-objects dest already holds, then derives FunctionLimit. Because dest is ByRef, a
        ''' caller's Nothing variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) _
                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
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

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' FunctionLimit
                With .FunctionLimit
                    'Color Print
                    If source.ColorPrint.IsPrint = True AndAlso
                       source.BwPrint.IsPrint = True Then
                        ' Copy, print-send and print always share one derived value. When colour
                        ' printing is allowed the result is All whatever BwPrint says; for
                        ' example, ColorPrint.IsPrint True with BwPrint.IsPrint False also gives
                        ' All. Black-and-white printing alone gives BlackOnly, and neither gives
                        ' Off.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso
                           source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso
                           source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' Don't allow copy and print
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'Color Send
                    If (source.ColorSend.IsSend = True) Then
                        ' Fax send and scan are never set to Off; a source without colour sending
                        ' still allows them as BlackOnly.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With 'End of with .FunctionLimit

                ' Custom patterns are always disabled on the converted setting, regardless of the
                ' source.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count onto dest, creating dest first when it is Nothing.
        ''' Because dest is ByRef, that new object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, for a count keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

#End Region

    End Class
End Namespace
