' Converts user-auth tracking records, meaning track settings plus usage counters, from the V74
' object model into the V322 object model. CreateCollection builds a new V322 collection from
' fresh objects. MoveCollection instead overwrites existing V322 entries whose edit flag is
' Appended or Deleted, starting at a given index. Both go through ConvertItem, which copies the
' setting through ConvertTrackSetting, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag with Common.CCommon.GetEditFlag. All members are
' Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter


Namespace V74toV322.UserAuth
Public Class CTrack

#Region "DataCollectionConvertFunction"

    ''' <summary>
    ''' Produces one destination entry per source entry, in source order; an empty source gives an
    ''' empty collection. A Nothing source entry makes ConvertItem return Nothing, and that value is
    ''' still passed to Add, so positions stay aligned with the source.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection()

        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next sourceItem

        Return destList

    End Function

    ''' <summary>
    ''' Returns how many source items were written into destination slots. Example: destination
    ''' flags Registered, Appended, Deleted, Appended with intStartIndex 1 give slots 1, 2 and 3;
    ''' source flags Registered, an unlisted flag, Modified fill slot 1 from source 0 and slot 2
    ''' from source 2, return 2, and leave slot 3 untouched.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo

        Dim intAddList() As Integer = Nothing

        Dim intAddCount As Integer = CType(0, Integer)
        Dim intSourceIndex As Integer = CType(0, Integer)

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                For intLoopCount As Integer = intStartIndex To .Count - 1
                    ' Slot indices are gathered in ascending order, and the array grows by one
                    ' element per match through ReDim Preserve.
                    Select Case .Item(intLoopCount).EditFlag
                        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intAddList(0 To intAddCount)
                            intAddList(intAddCount) = intLoopCount
                            intAddCount += 1
                    End Select
                Next intLoopCount

                ' With no Appended or Deleted entry at or after intStartIndex, no source item is
                ' read and 0 is returned.
                If intAddCount > 0 Then
                    For Each sourceItem In sourceList
                        ' Source items flagged none, edit or addedit fill slots in order, and any
                        ' other flag is skipped. Qualifying items beyond the last slot are not
                        ' converted.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every collected slot has been filled, so
                                ' intSourceIndex never exceeds intAddCount.
                                If intSourceIndex >= intAddCount Then Exit For
                                ' Passing an existing destination object makes ConvertItem
                                ' overwrite it in place, so the return value is not needed; the
                                ' slot's edit flag is replaced by the mapped source flag.
                                ConvertItem(sourceItem, .Item(intAddList(intSourceIndex)))
                                intSourceIndex += 1
                            Case Else
                        End Select
                    Next sourceItem
                End If
            End If
        End With
        Return intSourceIndex
    End Function

#End Region

#Region "Convert Function"

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns that same object. If source.TrackCounter is Nothing, whatever
    ''' TrackCounter dest already holds is kept.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

        Dim retInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing forces a fresh CTrackSetting, so an existing destination setting
            ' object is replaced rather than reused; source.TrackSetting must not be Nothing
            ' because its fields are read directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter Is Nothing = False Then

                ' A new counter object and new empty lists are created each time, so counters
                ' already on dest are discarded rather than merged. Each source list must be
                ' non-Nothing, and items keep their source order.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim intVar As Integer = 0

                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intVar = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intVar), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intVar = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intVar), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intVar = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intVar), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intVar = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intVar), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intVar = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intVar), Nothing))
                    Next

                End With

            End If

            ' V74 and V322 edit flags are separate enums, so the value is mapped rather than
            ' assigned.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        retInfo = dest

        Return retInfo


    End Function

    ''' <summary>
    ''' Works on dest's nested objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit)
    ''' without creating them, so those must already exist on dest and on source. Because dest is
    ''' ByRef, a caller variable that was Nothing receives the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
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
                ' This IsPrint value, like ColorPrint.IsPrint and ColorSend.IsSend below, is
                ' always overwritten by the FunctionLimit block at the end of the method.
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

            With source.FunctionLimit
                ' "All" in any of the three fields takes precedence over "BlackOnly" in any other.
                ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" enables both colour and
                ' black printing. The comparison is case-sensitive, and a Nothing field simply
                ' does not match.
                If ("All".Equals(.EnableCopy2) OrElse
                    "All".Equals(.EnablePrintSend2) OrElse
                    "All".Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse
                    "BlackOnly".Equals(.EnablePrintSend2) OrElse
                    "BlackOnly".Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else

                    ' Any value other than "All" or "BlackOnly", including Nothing, disables both
                    ' kinds of printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                ' Only "All" in fax send or scan enables colour sending; "BlackOnly" or any other
                ' value clears it.
                If ("All".Equals(.EnableFaxSend2) OrElse
                    "All".Equals(.EnableScan2)) Then
                    dest.ColorSend.IsSend = True

                Else

                    dest.ColorSend.IsSend = False

                End If

            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count; source must not be Nothing. As with the other converters,
    ''' a Nothing dest is replaced by a new object that the caller's ByRef variable also receives.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, or into a new object when dest is Nothing; source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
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
