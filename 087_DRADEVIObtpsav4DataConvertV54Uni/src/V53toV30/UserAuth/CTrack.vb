' Converts V53 track records, each a track setting plus an optional counter, into V30 records,
' either as a new collection or by refilling chosen slots of an existing V30 collection.
' CreateCollection and MoveCollection send each record to ConvertItem. ConvertItem rebuilds the
' setting through ConvertTrackSetting, the counters through ConvertTypeCounter and
' ConvertSizeCounter, and the edit flag through the V53-to-V30 GetEditFlag. ConvertTrackSetting
' derives the V30 print and send permissions from the V53 FunctionLimit mode strings, overriding
' the values it copied. No state is shared between calls.
Imports ObjV5 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ObjV3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.Common

Namespace V53toV30.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Keeps the source count and order; each item is converted with no existing target, so
        ''' every V30 item is new, and a Nothing entry becomes Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As ObjV5.Device.UserAuth.CTrackInfoCollection) As ObjV3.Device.UserAuth.CTrackInfoCollection
            Dim destList As New ObjV3.Device.UserAuth.CTrackInfoCollection
            Dim objItem As ObjV5.Device.UserAuth.CTrackInfo
            For Each objItem In sourceList
                destList.Add(CTrack.ConvertItem(objItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Collectionに移送する
        ''' </summary>
        ''' <param name="sourceList">移送元List</param>
        ''' <param name="destList">移送先List</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移送された数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As ObjV5.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As ObjV3.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' arrTarget holds the target slot indexes in ascending order, intNo counts them, and
            ' intIndex counts the slots written and is the return value.
            Dim i As Integer, j As Integer
            Dim arrTarget() As Integer = Nothing                                               '更新対象の配列
            Dim intNo As Integer = 0                                               '更新対象の数
            Dim intIndex As Integer = 0
            Dim objItem As ObjV5.Device.UserAuth.CTrackInfo

            With destList
                '開始インデックスよりリストの数が大きい場合
                If intStartIndex <= .Count - 1 Then
                    '更新対象のIndexを取得
                    For i = intStartIndex To .Count - 1
                        ' Appended and Modified slots both qualify; any other flag, such as
                        ' Registered or Deleted, leaves the slot out.
                        Select Case .Item(i).EditFlag
                            Case ObjV3.Device.Common.CEnumDefine.EEditFlag.Appended, ObjV3.Device.Common.CEnumDefine.EEditFlag.Modified
                                '更新対象の項目
                                ReDim Preserve arrTarget(intNo)
                                ' The ReDim Preserve before this grows the array by one element
                                ' and keeps the earlier indexes.
                                arrTarget(intNo) = i
                                intNo += 1
                            Case Else
                                '更新対象でない項目
                        End Select
                    Next

                    '更新対象があったら
                    If intNo > 0 Then
                        '差分取得
                        For Each objItem In sourceList
                            ' Entries are paired by order. The nth source entry flagged INSERT,
                            ' UPDATE or NOP is written into the nth collected slot. For example,
                            ' slots 3 and 5 take the first and second such source entries, and
                            ' entries with other flags are skipped. The move stops once the
                            ' slots are used.
                            Select Case objItem.EditFlag
                                Case ObjV5.Device.Common.CEnumDefine.EEditFlag.Appended, ObjV5.Device.Common.CEnumDefine.EEditFlag.Modified, ObjV5.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' intIndex is checked before use, so arrTarget is never read
                                    ' past its last collected index.
                                    If intIndex >= intNo Then Exit For
                                    ' Fills the existing slot object in place; the return value of
                                    ' ConvertItem is not needed.
                                    CTrack.ConvertItem(objItem, .Item(arrTarget(intIndex)))
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' 0 when intStartIndex is past the end or no slot qualifies; otherwise at most intNo
            ' and at most the number of qualifying source entries.
            Return intIndex
        End Function

        ''' <summary>
        ''' 項目に変換する
        ''' </summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換後項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As ObjV5.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As ObjV3.Device.UserAuth.CTrackInfo) _
                             As ObjV3.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New ObjV3.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' Passing Nothing always builds a new V30 setting that replaces dest's, also when
                ' MoveCollection refills a slot.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest keeps its existing counter, so a refilled slot
                ' retains the one it had.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter replaces the old one; the four type-counter lists and the
                    ' size-counter list are rebuilt in source order.
                    .TrackCounter = New ObjV3.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New ObjV3.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New ObjV3.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New ObjV3.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New ObjV3.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New ObjV3.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' Mapped through the V53-to-V30 GetEditFlag, so an unmapped value becomes the V30
                ' enum's default.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 集計単位設定に変換する
        ''' </summary>
        ''' <param name="source">変換元集計単位設定</param>
        ''' <param name="dest">変換後集計単位設定</param>
        ''' <returns>変換後集計単位設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As ObjV5.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As ObjV3.Device.UserAuth.Parameter.CTrackSetting) _
                                 As ObjV3.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller variable holding Nothing receives the new setting.
            If dest Is Nothing Then
                dest = New ObjV3.Device.UserAuth.Parameter.CTrackSetting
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
                ' This block has to follow the BwPrint, ColorPrint and ColorSend copies above,
                ' because it overwrites the IsPrint and IsSend values just copied; in the other
                ' order the copied values would win.
                With source.FunctionLimit
                    ' Checked in order: any All among copy, print-send and print allows colour and
                    ' black-and-white; otherwise any BlackOnly allows black-and-white only;
                    ' otherwise both are off. Example: EnableCopy2 BlackOnly with EnablePrint2 All
                    ' takes the first branch, so both are True. A Nothing string never equals the
                    ' literal, so it counts as neither.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour send is on only when fax send or scan is All; BlackOnly, Nothing or
                    ' any other value turns it off.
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
        ''' カウンタに変換する
        ''' </summary>
        ''' <param name="source">変換元カウンタ</param>
        ''' <param name="dest">変換後カウンタ</param>
        ''' <returns>変換後カウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As ObjV5.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As ObjV3.Device.UserAuth.Parameter.CTypeCounter) _
                               As ObjV3.Device.UserAuth.Parameter.CTypeCounter

            ' Copies counter type and count; creates dest when Nothing and hands it back through
            ' ByRef.
            If dest Is Nothing Then
                dest = New ObjV3.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズ別カウンタに変換する
        ''' </summary>
        ''' <param name="source">変換元カウンタ</param>
        ''' <param name="dest">変換後カウンタ</param>
        ''' <returns>変換後カウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As ObjV5.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As ObjV3.Device.UserAuth.Parameter.CSizeCounter) _
                               As ObjV3.Device.UserAuth.Parameter.CSizeCounter

            ' Copies size code and count; creates dest when Nothing and hands it back through
            ' ByRef.
            If dest Is Nothing Then
                dest = New ObjV3.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
