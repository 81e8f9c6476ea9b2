' Converts user-auth track records from the V401 data model into the V63 model. CreateCollection
' builds a new V63 collection from fresh objects, while MoveCollection overwrites existing V63
' items in place. ConvertItem converts one record. It hands the track settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter, and each
' of these creates its destination when given Nothing. Every method is Shared and keeps no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V401toV63.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DatObjV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports ObjV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace V401toV63.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Each result item is a new object because ConvertItem gets Nothing as its destination. A
        ''' Nothing entry in sourceList makes ConvertItem return Nothing, which is added as a
        ''' Nothing entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As ObjV401.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim dest As New CTrackInfoCollection()
            For Each src As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                dest.Add(CTrack.ConvertItem(src, Nothing))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Works in two passes and returns how many destination items were overwritten. For
        ''' example, if the destination flags at indexes 0 to 3 are Registered, Appended, Modified
        ''' and Appended, and intStartIndex is 0, the first pass collects slots {1, 3}. Given three
        ''' Registered or Modified source items, the first two are written into dest(1) and dest(3),
        ''' and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As ObjV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As ObjV63.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer, idx As Integer
            Dim arrInt() As Integer = Nothing
            idx = 0
            Dim count As Integer = 0
            Dim dest As ObjV63.Device.UserAuth.CTrackInfoCollection = destList
            ' Only runs when the start index lies within the collection, so a start beyond the
            ' last index moves nothing and returns 0.
            If intStartIndex <= dest.Count - 1 Then
                ' First pass: records the index of each Appended destination item from
                ' intStartIndex onward. These indexes are the only slots the second pass may
                ' overwrite.
                For i = intStartIndex To dest.Count - 1
                    Select Case dest(i).EditFlag
                        Case ObjV63.Device.Common.CEnumDefine.EEditFlag.Appended, ObjV63.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one per match, so idx ends as the number of usable slots
                    ' and arrInt stays Nothing when there are none.
                    ReDim Preserve arrInt(idx)
                    arrInt(idx) = i
                    idx += 1
                Next

                ' This guard also keeps the second pass from indexing arrInt while it is still
                ' Nothing.
                If idx > 0 Then
                    ' Second pass: source items are taken in collection order. Items with any
                    ' other flag are skipped and do not use up a slot.
                    For Each moveItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                        Select Case moveItem.EditFlag
                            Case ObjV401.Device.Common.CEnumDefine.EEditFlag.Registered, ObjV401.Device.Common.CEnumDefine.EEditFlag.Modified, ObjV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' This check comes before the conversion, so count never goes past
                                ' the collected slots. Extra source items are left unmoved.
                                If count >= idx Then Exit For
                                ' The return value is ignored because ConvertItem writes into the
                                ' existing destination object it is given.
                                CTrack.ConvertItem(moveItem, dest(arrInt(count)))
                                count += 1
                        End Select

                    Next
                End If
            End If
            ' Clearing the local variable does not change the caller's destList reference.
            dest = Nothing
            Return count
        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills the given
        ''' dest, or a new object when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As ObjV401.Device.UserAuth.CTrackInfo, ByVal dest As ObjV63.Device.UserAuth.CTrackInfo) As ObjV63.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New ObjV63.Device.UserAuth.CTrackInfo()
            End If
            Dim i As Integer
            With dest
                ' Nothing is passed here, so TrackSetting is always replaced with a new object,
                ' even when an existing dest is reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest's TrackCounter is left as it was. A reused
                ' dest therefore keeps its old counters.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object and new lists are built, so existing counter entries
                    ' are replaced rather than merged. Each list is copied in index order.
                    .TrackCounter = New ObjV63.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New ObjV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New ObjV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New ObjV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New ObjV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New ObjV63.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The two models use different edit-flag enums, so the value is mapped through
                ' CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Because dest is ByRef, a caller passing Nothing gets the new object back in its own
        ''' variable as well as in the return value. This code relies on the nested setting objects,
        ''' such as TotalPrint and FunctionLimit, being non-null on both sides, or the property
        ''' reads and writes throw.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As ObjV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As ObjV63.Device.UserAuth.Parameter.CTrackSetting) As ObjV63.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New ObjV63.Device.UserAuth.Parameter.CTrackSetting()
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


                With .FunctionLimit

                    ' Reduces the two print flags to one V63 value shared by copy, print-send and
                    ' print. If colour is allowed, the value is "All", whatever the
                    ' black-and-white flag says. If only black-and-white is allowed, it is
                    ' "BlackOnly". If neither is allowed, it is "Off". For example,
                    ' ColorPrint.IsPrint True with BwPrint.IsPrint False falls to the third branch
                    ' and gives "All".
                    If (source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint) = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan are never set to "Off". Without colour sending they drop
                    ' to "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'CustomPattern
                With .CopyCustomPattern
                    ' No source value is read for the custom patterns, so both are always disabled
                    ' after conversion.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. As with ConvertTrackSetting, a Nothing dest is
        ''' replaced through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As ObjV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As ObjV63.Device.UserAuth.Parameter.CTypeCounter) As ObjV63.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New ObjV63.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the paper size code and its count in the same way as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As ObjV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As ObjV63.Device.UserAuth.Parameter.CSizeCounter) As ObjV63.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New ObjV63.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
