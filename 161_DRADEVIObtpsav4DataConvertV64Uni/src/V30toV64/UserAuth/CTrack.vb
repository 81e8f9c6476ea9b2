' Converts user-authentication track data from the v3.0 object model into the v6.4 object model.
' CreateCollection builds a new destination list from every source item. MoveCollection instead
' overwrites existing destination entries, from a start index onward, that are flagged Appended.
' Both hand each item to ConvertItem, which fills the track setting through ConvertTrackSetting
' and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. All members
' are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Common

Namespace V30toV64.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' 全コピー処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection
            ' The destination list is always new and holds one entry per source item, in source
            ' order.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection

            For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh object. A
                ' Nothing source item yields Nothing, and that result is still passed to Add.
                destList.Add(CTrack.ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 差分コピー処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex">移し先の開始インデックス</param>
        ''' <returns>追加・更新対象の件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                                             ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfoCollection, _
                                                             ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCount As Integer
            ' Holds the destination indexes that may be overwritten. It grows one slot at a time
            ' with ReDim Preserve, so it stays Nothing when no slot matches.
            Dim tmp() As Integer = Nothing
            intCount = 0
            Dim j As Integer = 0
            ' When the start index is past the last destination entry, nothing is scanned and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                ' Example: with 5 destination entries, a start index of 2, and entries 2 and 4
                ' flagged Appended, tmp becomes {2, 4} and intCount becomes 2.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve tmp(intCount)
                            tmp(intCount) = i
                            intCount += 1
                    End Select
                Next i
                If intCount > 0 Then
                    ' The source items are walked in order, and each one that qualifies takes the
                    ' next free slot in tmp.
                    For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            ' Only Registered or Appended source items are written; items with any
                            ' other flag are passed over without using a slot.
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops as soon as the slots run out. In the example above, a
                                ' third qualifying source item ends the loop and 2 is returned.
                                If j >= intCount Then Exit For
                                ' The existing destination object is filled in place, so its
                                ' return value is not needed here.
                                CTrack.ConvertItem(source, destList(tmp(j)))
                                j += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' The count of destination entries actually overwritten, which can be lower than
            ' intCount when there are fewer qualifying source items.
            Return j
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo) _
                                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            ' A caller-supplied destination is updated in place, which lets MoveCollection reuse
            ' existing entries.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so TrackSetting is replaced by a new object even when the
                ' destination already had one.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, any TrackCounter the destination already holds
                ' is left as it is.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each counter list is recreated before filling, so a reused destination
                        ' never keeps counters from its earlier contents.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated through the common helper rather than assigned
                ' directly, because the two versions use different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラック設定変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting) _
                                                                       As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
            ' The source is not checked for Nothing, so every member read below needs a
            ' non-Nothing source setting.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Writes into the sub-objects the destination setting already holds instead of
                ' assigning new ones.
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


                With .FunctionLimit
                    '印刷(コピー)
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Both colour and black-and-white allowed: everything is allowed.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        ' Only black-and-white allowed: limited to black.
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        ' Colour allowed without black-and-white gives the same "All" result as
                        ' when both are allowed.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' Neither is allowed, so printing is switched off.
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    'FAX(スキャンFAX)
                    If source.ColorSend.IsSend Then
                        ' The colour-send permission alone decides fax and scan. When it is off
                        ' they fall back to "BlackOnly", never "Off".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                '自動名称設定.コピー
                With .CopyCustomPattern
                    ' The automatic naming patterns have no v3.0 source, so they are always
                    ' disabled after conversion.
                    .IsEnable = False
                End With

                '自動名称設定.スキャン
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラック別部門集計変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) _
                                                                       As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            ' The destination is ByRef, so a caller passing a variable gets the new object back in
            ' it. Callers here pass Nothing and use only the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' The type and count are copied as they are, with no check on the source, which
                ' must be non-Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラック別用紙サイズ集計変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) _
                                                                        As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            ' The same create-if-Nothing rule as ConvertTypeCounter applies, with the destination
            ' passed ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                ' The size code and count are copied unchanged, so the v3.0 size codes are carried
                ' over as-is.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
