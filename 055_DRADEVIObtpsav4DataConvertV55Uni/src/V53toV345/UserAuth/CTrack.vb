' Converts user-authentication track data from the V53 object model into the V345 model, field by
' field. CreateCollection builds a new V345 list by passing every V53 item through ConvertItem
' with no target. MoveCollection instead writes converted items into existing V345 entries that
' are flagged for change. ConvertItem is the hub: it hands the track settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each of
' these fills a supplied target or creates one when given Nothing, and all members are shared and
' keep no state between calls.
Imports CSelectitemV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
Imports CSelectitemV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
Imports CSelectitemV53Details = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
Imports CSelectitemV345Details = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo

Imports CSelectitemV53Sub1 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
Imports CSelectitemV345Sub1 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
Imports CSelectitemV53Sub2 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
Imports CSelectitemV345Sub2 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackCounter
Imports CSelectitemV53Sub2Sub1 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
Imports CSelectitemV345Sub2Sub1 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
Imports CSelectitemV345Sub2Sub1Collection = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
Imports CSelectitemV53Sub2Sub2 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
Imports CSelectitemV345Sub2Sub2 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
Imports CSelectitemV345Sub2Sub2Collection = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection

Imports EEditFlagV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlagV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag

Imports V345Common = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV345.Common.CCommon

Namespace V53toV345.UserAuth
''' <summary>
''' Class for converting
''' </summary>
''' <remarks>Convert V53 to V345</remarks>
Public Class CTrack
    ''' <summary>
    ''' Convert Collection 
    ''' </summary>
    ''' <param name="sourceList">V53</param>
    ''' <returns>V345</returns>
    Public Shared Function CreateCollection(ByVal sourceList As CSelectitemV53) As CSelectitemV345
        ' Each source item gets its own new V345 item because Nothing is passed as the target, so
        ' the result shares no detail objects with any existing list; an empty source gives an
        ' empty list.
        Dim destList As CSelectitemV345 = New CSelectitemV345()

        For Each item As CSelectitemV53Details In sourceList
            ' A Nothing source item makes ConvertItem return Nothing, which is passed on to Add as
            ' is.
            destList.Add(CTrack.ConvertItem(item, Nothing))
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Convert Collection
    ''' </summary>
    ''' <param name="sourceList">V53</param>
    ''' <param name="destList">V345</param>
    Public Shared Function MoveCollection(ByVal sourceList As CSelectitemV53, _
                       ByRef destList As CSelectitemV345, _
                       ByVal intStartIndex As Integer) As Integer
        ' Overwrites existing V345 entries in place and returns how many were overwritten, from 0
        ' up to the number of eligible entries. Example: dest flags at indices 1 to 4 are
        ' Modified, other, Deleted and Modified, and intStartIndex is 1, so indices 1, 3 and 4 are
        ' collected. Source items flagged Registered, other, Modified, Deleted and Registered then
        ' fill dest(1), dest(3) and dest(4), and the fourth qualifying item stops the loop,
        ' returning 3.
        Dim i As Integer
        ' Stays Nothing while no entry qualifies; the later loop is guarded by intUbound, so the
        ' array is never read in that state.
        Dim intIndexArray() As Integer = Nothing

        Dim intUbound As Integer = 0
        Dim intDestIdx As Integer = 0

        With destList
            ' Nothing is searched unless at least one entry lies at or after intStartIndex;
            ' otherwise no entry is updated and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                'search
                For i = intStartIndex To destList.Count - 1
                    ' Only entries marked Modified or Deleted are targets; the empty Case arms
                    ' fall through to the collection step below, and every other flag skips the
                    ' entry.
                    Select Case destList(i).EditFlag
                        Case EEditFlagV345.Modified
                        Case EEditFlagV345.Deleted
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one slot per match, so intUbound is both the count
                    ' collected so far and the next free slot.
                    ReDim Preserve intIndexArray(intUbound)
                    'update area
                    intIndexArray(intUbound) = i

                    'number
                    intUbound += 1
                Next i

                If intUbound > 0 Then
                    For Each sourceTemp As CSelectitemV53Details In sourceList
                        Select Case sourceTemp.EditFlag
                            ' Pairing is purely positional: the n-th source item with None,
                            ' Changed or Deleted overwrites the n-th collected dest entry. A
                            ' qualifying item beyond the collected count is left out.
                            Case EEditFlagV53.Registered, _
                                 EEditFlagV53.Modified, _
                                 EEditFlagV53.Deleted

                                ' Stops once every collected dest entry has been filled, so
                                ' surplus qualifying source items are dropped.
                                If intDestIdx >= intUbound Then Exit For
                                ' The dest entry is passed as the target, so ConvertItem
                                ' overwrites that existing object rather than creating one, and
                                ' the entry's EditFlag is replaced by the one mapped from the
                                ' source.
                                CTrack.ConvertItem(sourceTemp, destList(intIndexArray(intDestIdx)))

                                intDestIdx += 1
                            Case Else
                                Continue For
                        End Select

                    Next sourceTemp
                End If

            End If
        End With

        Return intDestIdx
    End Function
    ''' <summary>
    ''' Convert Detail Class
    ''' </summary>
    ''' <param name="source">V53</param>
    ''' <param name="dest">V345</param>
    ''' <returns>V345</returns>
    Public Shared Function ConvertItem(ByVal source As CSelectitemV53Details, _
                       ByVal dest As CSelectitemV345Details) As CSelectitemV345Details
        ' Fills dest, or a new V345 item when dest is Nothing, and returns it. TrackSetting is
        ' always rebuilt as a new object, while TrackCounter is rebuilt only when the source has
        ' one; otherwise a supplied dest keeps its previous TrackCounter.
        Dim intLoop As Integer
        ' Nothing judge
        If source Is Nothing Then
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            Return Nothing
        ElseIf (dest Is Nothing) Then
            dest = New CSelectitemV345Details()
        End If

        With dest
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                ' Once a source counter exists, its five lists are read without a Nothing check,
                ' so each must be present even if empty; every target list is created fresh rather
                ' than appended to.
                .TrackCounter = New CSelectitemV345Sub2()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ' TotalCounterList
                    intLoop = 0
                    .TotalCounterList = New CSelectitemV345Sub2Sub1Collection()

                    For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                    Next intLoop

                    ' CopyCounterList
                    .CopyCounterList = New CSelectitemV345Sub2Sub1Collection()
                    For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                    Next intLoop

                    ' PrintCounterList
                    .PrintCounterList = New CSelectitemV345Sub2Sub1Collection()
                    For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                              source.TrackCounter.PrintCounterList(intLoop), Nothing))
                    Next intLoop

                    ' ScanFaxCounterList
                    .ScanFaxCounterList = New CSelectitemV345Sub2Sub1Collection()
                    For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next intLoop

                    ' TotalSizeCounterList
                    .TotalSizeCounterList = New CSelectitemV345Sub2Sub2Collection()
                    For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' The explicit Nothing matters: a local declared inside a VB loop keeps
                        ' its value across passes, and without the reset ConvertSizeCounter would
                        ' receive the previous object and overwrite the entry already added.
                        Dim sizeCounter As CSelectitemV345Sub2Sub2 = Nothing

                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                                  source.TrackCounter.TotalSizeCounterList(intLoop), sizeCounter))
                    Next intLoop

                End With
            End If

            ' The flag goes through the shared common mapping instead of a direct copy, because
            ' the two models use separate EEditFlag enums.
            .EditFlag = V345Common.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Convert TrackSetting
    ''' </summary>
    ''' <param name="source">V53</param>
    ''' <param name="dest">V345</param>
    ''' <returns>V345</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As CSelectitemV53Sub1, _
                        ByRef dest As CSelectitemV345Sub1) As CSelectitemV345Sub1
        ' null judge
        If dest Is Nothing Then
            ' Only dest is checked; source and its nested objects are dereferenced directly.
            ' Nested targets such as TotalPrint and BwPrint are assigned into, not created here,
            ' so dest must already carry them.
            dest = New CSelectitemV345Sub1()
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
                ' The IsPrint values copied here and IsSend below are provisional; the
                ' FunctionLimit block at the end always overwrites them.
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

            'FunctionLimit
            With source.FunctionLimit
                ' Calling Equals on the literal means a Nothing value simply fails to match. If
                ' any of copy, print-send or print is All, both colour and black printing are
                ' enabled; BlackOnly counts only when no All is present. Example: EnableCopy2
                ' BlackOnly with EnablePrint2 All gives both True, since the All test runs first.
                If "All".Equals(.EnableCopy2) OrElse _
                   "All".Equals(.EnablePrintSend2) OrElse _
                    "All".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                   "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                    "BlackOnly".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                ' Colour sending depends only on fax send and scan, and EnablePrintSend2 plays no
                ' part here; any value other than All, including BlackOnly, turns it off.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then

                    dest.ColorSend.IsSend = True

                Else

                    dest.ColorSend.IsSend = False

                End If
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Convert TypeCounter
    ''' </summary>
    ''' <param name="source">V53</param>
    ''' <param name="dest">V345</param>
    ''' <returns>V345</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As CSelectitemV53Sub2Sub1, _
                       ByRef dest As CSelectitemV345Sub2Sub1) As CSelectitemV345Sub2Sub1
        ' null judge
        If dest Is Nothing Then
            ' Counter type and count are copied unchanged; a supplied dest is modified in place,
            ' and because dest is ByRef the caller's variable receives the new object when it was
            ' Nothing.
            dest = New CSelectitemV345Sub2Sub1()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Convert SizeCounter
    ''' </summary>
    ''' <param name="source">V53</param>
    ''' <param name="dest">V345</param>
    ''' <returns>V345</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As CSelectitemV53Sub2Sub2, _
                                    ByRef dest As CSelectitemV345Sub2Sub2) As CSelectitemV345Sub2Sub2
        ' null judge
        If dest Is Nothing Then
            ' Same fill-or-create pattern as ConvertTypeCounter, copying the size code and count
            ' as they are.
            dest = New CSelectitemV345Sub2Sub2()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
