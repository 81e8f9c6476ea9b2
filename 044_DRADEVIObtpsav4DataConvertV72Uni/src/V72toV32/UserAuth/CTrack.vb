' Converts per-track user-authentication limit and counter data from the V72 object model into the
' V32 model. CreateCollection builds a fresh V32 list. MoveCollection writes V72 items into the
' existing V32 entries flagged Appended or Modified, in order. Both go through ConvertItem, which
' rebuilds the track setting with ConvertTrackSetting and every counter list with
' ConvertTypeCounter and ConvertSizeCounter.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports P_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports P_UserAuthV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports CommonV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Namespace V72toV32.UserAuth
    ''' <summary>
    ''' 機能ごとのトラック別制限情報の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' Returns a new collection with one converted item per source item, in source order; a
        ''' Nothing source entry becomes a Nothing entry, since ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            Dim convResult As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection()
            For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                convResult.Add(ConvertItem(targetItem, Nothing))
            Next
            Return convResult
        End Function
        ''' <summary>
        ''' Gathers the indices from intStartIndex onward whose EditFlag is Appended or Modified,
        ''' fills those slots in order with eligible source items, and returns how many were
        ''' written. Example: with intStartIndex 2 and destination flags Modified, NotEdited,
        ''' Appended, the slots are {2, 4}. Source flags Added, an unlisted flag, Modified, Added
        ''' then fill slot 2 with the first item, skip the second, fill slot 4 with the third, stop
        ''' at the fourth, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim indexes() As Integer = Nothing
            Dim index As Integer = 0
            Dim sourceIndex As Integer = 0
            With destList
                ' A start index at or past the end leaves the destination untouched and returns 0.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CommonV32.CEnumDefine.EEditFlag.Appended, CommonV32.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve indexes(index)
                                indexes(index) = i
                                index += 1
                        End Select
                    Next
                    If index > 0 Then
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items with any other flag are skipped and use up no slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotEdited, _
                                     DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added, _
                                     DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every gathered slot is filled; remaining source
                                    ' items are ignored.
                                    If sourceIndex >= index Then Exit For
                                    ' Updates the existing destination object in place, including
                                    ' its EditFlag, which becomes the mapped source flag.
                                    ConvertItem(sourceItem, .Item(indexes(sourceIndex)))
                                    sourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return sourceIndex
        End Function
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing and leaves dest unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo()

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new setting, so the previous
                ' setting object is replaced, not updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' With no source counter, the destination keeps whatever counter it already had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer

                        ' Each list is a new collection, so entries in the destination's old lists
                        ' are never kept or merged.
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The two models use different edit-flag enums, so the value is mapped through
                ' GetEditFlag instead of being copied.
                .EditFlag = UnityToUnity.V72toV32.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Requires source and its nested groups to be present; only dest may be Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As P_UserAuth.CTrackSetting, ByRef dest As P_UserAuthV32.CTrackSetting) As P_UserAuthV32.CTrackSetting
            If dest Is Nothing Then dest = New P_UserAuthV32.CTrackSetting()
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
                    ' The function-limit rules at the end overwrite these IsPrint values and the
                    ' IsSend value copied below.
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

                'B重複側機能制限設定
                With source.FunctionLimit
                    'コピー・プリント・スキャン
                    If ("All".Equals(.EnableCopy2) OrElse _
                        "All".Equals(.EnablePrintSend2) OrElse _
                        "All".Equals(.EnablePrint2)) Then
                        'Copy,Printに割り当てる
                        dest.ColorPrint.IsPrint = True
                        ' "All" in any of copy, print-send or print enables both color and
                        ' black-and-white printing, and it outranks "BlackOnly". For example, copy
                        ' "BlackOnly" with print "All" still enables both. The matches are
                        ' case-sensitive, and Nothing matches neither string.
                        dest.BwPrint.IsPrint = True
                    ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse _
                       "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(.EnablePrint2)) Then
                        ' Reached only when no field is "All" but at least one is "BlackOnly".
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other values, including Nothing, disable both print permissions.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    'TEXT系
                    If ("All".Equals(.EnableFaxSend2) OrElse _
                        "All".Equals(.EnableScan2)) Then
                        'TEXT or TEXT/PHOTOのカラー送信を有効にする
                        dest.ColorSend.IsSend = True
                    Else
                        ' Only "All" in fax-send or scan enables color sending; "BlackOnly"
                        ' disables it.
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing; since dest
        ''' is ByRef, the caller's variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As P_UserAuth.CTypeCounter, ByRef dest As P_UserAuthV32.CTypeCounter) As P_UserAuthV32.CTypeCounter
            If dest Is Nothing Then dest = New P_UserAuthV32.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, for counters keyed by size code.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As P_UserAuth.CSizeCounter, ByRef dest As P_UserAuthV32.CSizeCounter) As P_UserAuthV32.CSizeCounter
            If dest Is Nothing Then dest = New P_UserAuthV32.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
