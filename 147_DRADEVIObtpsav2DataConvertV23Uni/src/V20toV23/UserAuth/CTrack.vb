' Converts V20 track records into V23 track objects, either by building a new V23 collection or by
' overwriting entries already in one. ConvertItem does the per-record work: it delegates the
' settings to ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter or
' ConvertSizeCounter. CreateCollection and MoveCollection only drive ConvertItem over a
' collection. MoveCollection pairs V20 records with V23 entries by their position among flagged
' items, so the order of both collections decides which source lands where.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV23.UserAuth
Public Class CTrack
#Region "Public Method"
    ''' <summary>
    ''' Converts every V20 item, in source order, into a freshly created V23 object. A Nothing item
    ''' yields Nothing from ConvertItem, and that Nothing is still passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal objV20TrackCollection As DataObjectV2.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim objForm As New CTrackInfoCollection
        Dim objV20Track As DataObjectV2.Device.UserAuth.CTrackInfo
        For Each objV20Track In objV20TrackCollection
            objForm.Add(ConvertItem(objV20Track, Nothing))
        Next

        Return objForm
    End Function

    ''' <summary>
    ''' Returns how many V23 entries were overwritten. Only entries at or after intStartIndex whose
    ''' EditFlag is Appended or Modified can be targets, and the items are changed in place.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal objV20TrackCollection As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef objV23TrackCollection As CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        '/// Local Variables ///
        Dim i As Integer
        Dim intCollect() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intFormCount As Integer = 0

        With objV23TrackCollection
            ' A start index at or beyond Count skips all work and returns 0.
            If intStartIndex < .Count Then
                '   Add / Modify
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            '   Add Index
                            ReDim Preserve intCollect(intCount)
                            intCollect(intCount) = i
                            intCount += 1
                    End Select
                Next

                ' Example: with intStartIndex 2 and V23 flags Appended at 3 and Modified at 5,
                ' intCollect is {3,5}. The first flagged V20 record fills entry 3 and the second
                ' fills entry 5, then a third flagged record ends the loop, returning 2.
                If intCount > 0 Then
                    ' Each flagged V20 record takes the next collected index; those beyond
                    ' intCollect are not merged.
                    For Each objV20Track As DataObjectV2.Device.UserAuth.CTrackInfo In objV20TrackCollection
                        ' The V20 side also accepts Registered, which the V23 side does not. V20
                        ' records with other flags are skipped and use up no target slot.
                        Select Case objV20Track.EditFlag
                            Case DataObjectV2.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV2.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV2.Device.Common.CEnumDefine.EEditFlag.Registered

                                If intFormCount >= intCount Then Exit For
                                ' The existing V23 object is passed in, so ConvertItem fills it in
                                ' place and its return value is not needed.
                                Call ConvertItem(objV20Track, .Item(intCollect(intFormCount)))
                                intFormCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intFormCount
    End Function

    ''' <summary>
    ''' Fills objV23Track, or a new object when it is Nothing, and returns it. A Nothing source
    ''' returns Nothing before any target is created.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal objV20Track As DataObjectV2.Device.UserAuth.CTrackInfo, ByVal objV23Track As CTrackInfo) As CTrackInfo
        If objV20Track Is Nothing Then
            Return Nothing
        End If

        '/// Check or Create  ///
        If objV23Track Is Nothing Then
            objV23Track = New CTrackInfo
        End If

        '/// Local Variables ///
        Dim intMemberCount As Integer
        ' Left as Nothing so ConvertTrackSetting always builds a new setting, which replaces the
        ' target's TrackSetting rather than updating it.
        Dim objV23TempDetail As CTrackSetting = Nothing

        With objV23Track
            ' The V20 TrackSetting is read without a Nothing check, so it must be present.
            .TrackSetting = ConvertTrackSetting(objV20Track.TrackSetting, objV23TempDetail)

            '   TrackCounter
            If (Not objV20Track.TrackCounter Is Nothing) Then
                ' When the V20 TrackCounter is Nothing, a reused target keeps its old
                ' TrackCounter. Otherwise a new counter replaces it, and each list is rebuilt from
                ' scratch in source order.
                .TrackCounter = New CTrackCounter

                With .TrackCounter
                    '   TrackID
                    .TrackID = objV20Track.TrackCounter.TrackID
                    .TrackType = objV20Track.TrackCounter.TrackType

                    '   TotalCounterList
                    intMemberCount = 0
                    .TotalCounterList = New CTypeCounterCollection
                    For intMemberCount = 0 To objV20Track.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(objV20Track.TrackCounter.TotalCounterList.Item(intMemberCount), Nothing))
                    Next

                    '   CopyCounterList
                    .CopyCounterList = New CTypeCounterCollection
                    For intMemberCount = 0 To objV20Track.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(objV20Track.TrackCounter.CopyCounterList.Item(intMemberCount), Nothing))
                    Next

                    '   PrintCounterList
                    .PrintCounterList = New CTypeCounterCollection
                    For intMemberCount = 0 To objV20Track.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(objV20Track.TrackCounter.PrintCounterList.Item(intMemberCount), Nothing))
                    Next

                    '   ScanFaxCounterList
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intMemberCount = 0 To objV20Track.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(objV20Track.TrackCounter.ScanFaxCounterList.Item(intMemberCount), Nothing))
                    Next

                    '   TotalSizeCounterList
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intMemberCount = 0 To objV20Track.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(objV20Track.TrackCounter.TotalSizeCounterList.Item(intMemberCount), Nothing))
                    Next
                End With
            End If
            
            '   EditFlag
            .EditFlag = CCommon.GetEditFlag(objV20Track.EditFlag)
            .IsExecuteCounterClear = objV20Track.IsExecuteCounterClear
        End With
        
        Return objV23Track
    End Function

    ''' <summary>
    ''' Copies the fields field by field into the given setting, or into a new one that reaches the
    ''' caller through ByRef. TotalPrint, BwPrint, ColorPrint and ColorSend are written through
    ''' without being created here, so the target setting must already hold them. For TotalPrint
    ''' only Limit and IsLimitOn are copied, and for ColorSend only IsSend.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal objV20TrackSetting As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, ByRef objV23TrackSetting As CTrackSetting) As CTrackSetting
        '/// Check or Create  ///
        If objV23TrackSetting Is Nothing Then
            objV23TrackSetting = New CTrackSetting
        End If
        
        '/// Data Convert ///
        With objV23TrackSetting
            .TrackID = objV20TrackSetting.TrackID
            .TrackType = objV20TrackSetting.TrackType
            .TrackName = objV20TrackSetting.TrackName
            .TrackInfo = objV20TrackSetting.TrackInfo
            .EnableTrackPassword = objV20TrackSetting.EnableTrackPassword
            .TrackPassword = objV20TrackSetting.TrackPassword

            With .TotalPrint
                .Limit = objV20TrackSetting.TotalPrint.Limit
                .IsLimitOn = objV20TrackSetting.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = objV20TrackSetting.BwPrint.IsLimitOn
                .IsPrint = objV20TrackSetting.BwPrint.IsPrint
                .Limit = objV20TrackSetting.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = objV20TrackSetting.ColorPrint.IsLimitOn
                .IsPrint = objV20TrackSetting.ColorPrint.IsPrint
                .Limit = objV20TrackSetting.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = objV20TrackSetting.ColorSend.IsSend
            End With
        End With

        Return objV23TrackSetting
    End Function

    ''' <summary>
    ''' Copies CounterType and Count. Because the parameter is ByRef, a Nothing argument is replaced
    ''' by the new object in the caller's variable as well as being returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal objV20TrackTypeCounter As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, ByRef objV23TrackTypeCounter As CTypeCounter) As CTypeCounter
        '/// Check or Create  ///
        If objV23TrackTypeCounter Is Nothing Then
            objV23TrackTypeCounter = New CTypeCounter
        End If

        '/// Data Convert ///
        With objV23TrackTypeCounter
            .CounterType = objV20TrackTypeCounter.CounterType
            .Count = objV20TrackTypeCounter.Count
        End With
        Return objV23TrackTypeCounter
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but for size counters, copying SizeCode and Count into the
    ''' given object or a new one.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal objV20TrackSizeCounter As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, ByRef objV23TrackSizeCounter As CSizeCounter) As CSizeCounter
        '/// Check or Create  ///
        If objV23TrackSizeCounter Is Nothing Then
            objV23TrackSizeCounter = New CSizeCounter
        End If

        '/// Data Convert ///
        With objV23TrackSizeCounter
            .SizeCode = objV20TrackSizeCounter.SizeCode
            .Count = objV20TrackSizeCounter.Count
        End With
        Return objV23TrackSizeCounter
    End Function
#End Region
End Class
End Namespace
