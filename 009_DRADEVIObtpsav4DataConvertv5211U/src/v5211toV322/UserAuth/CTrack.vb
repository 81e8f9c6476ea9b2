' Converts track records from the v5211 user-auth objects into V322 objects, either as a new V322
' collection or by writing over chosen entries of an existing one. CreateCollection and
' MoveCollection both send each record through ConvertItem. ConvertItem builds the setting with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. MoveCollection pairs source and destination records only by their position
' among qualifying edit flags, so the order of both lists matters. Every method is Shared and
' keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV322.Common

Namespace v5211toV322.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts each source record, in order, into a fresh V322 collection. A Nothing source entry
    ''' becomes a Nothing entry, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV322.Device.UserAuth.CTrackInfoCollection()

        Dim item As DataObjectV5211.Device.UserAuth.CTrackInfo
        For Each item In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next item

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destination records in place instead of adding new ones. The targets are
    ''' destination entries from intStartIndex onward flagged Appended or Modified. Source records
    ''' flagged Registered, Modified or Appended are taken in order, and the nth one is written into
    ''' the nth target. Returns the number written, which can be below the target count if the
    ''' source runs out.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection,
                                          ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection,
                                          ByVal intStartIndex As Int32) As Int32
        Dim i As Integer

        Dim itemMoveCount As Integer = 0
        Dim arrIndex As Integer() = Nothing
        Dim index As Integer = 0

        With destList
            If intStartIndex < .Count Then
                '新規追加、編集のみ取得する
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' Grows the array by one while keeping earlier entries, so arrIndex holds
                    ' exactly itemMoveCount positions.
                    ReDim Preserve arrIndex(itemMoveCount)
                    arrIndex(itemMoveCount) = i

                    itemMoveCount += 1
                Next i
                '移送対象が存在する場合のみ取得処理を行う
                If itemMoveCount > 0 Then
                    Dim item As DataObjectV5211.Device.UserAuth.CTrackInfo
                    ' Source records with other flags do not use up a target. Continuing the
                    ' example, with source flags Registered, Appended, Modified, the first goes to
                    ' position 2, the second to position 4, and the loop stops before the third.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once all targets are filled, so arrIndex is never read
                                ' past its end.
                                If index >= itemMoveCount Then Exit For
                                ' The return value is ignored because the existing destination
                                ' object is filled in place.
                                ConvertItem(item, destList.Item(arrIndex(index)))
                                index += 1
                            Case Else
                                Continue For
                        End Select
                    Next item
                End If
            End If
        End With

        Return index
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source and leaves dest untouched. Otherwise it fills dest, or
    ''' a new object when dest is Nothing. TrackSetting is always replaced. TrackCounter is rebuilt
    ''' only when the source has one, so a supplied dest keeps its old counters otherwise.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo,
                                       ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
        Dim i As Integer

        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.CTrackInfo()
        End If

        With dest
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is replaced rather than merged. The source lists are read
                    ' without null checks, so all five must exist whenever TrackCounter does.
                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next i

                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next i

                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next i
                End With
            End If
            ' The edit flag is mapped between the two versions' enums, not copied as a raw value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source is used without a null check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting,
                                               ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The literal is the receiver of Equals, so a Nothing setting matches nothing and
            ' falls to the all-off branch. "All" is tested before "BlackOnly". For example, copy
            ' "BlackOnly" with print "All" still turns on color printing.
            With source.FunctionLimit
                'Printアクセス許可に値を設定
                'Printは v5.2のEnablePrint2,EnableCopy2から取得する
                If ("All").Equals(.EnableCopy2) OrElse ("All").Equals(.EnablePrint2) Then
                    'カラーPrintにOnを設定
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly").Equals(.EnableCopy2) OrElse ("BlackOnly").Equals(.EnablePrint2) Then
                    'モノクロPrintにOnを設定
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                'Scanアクセス許可に値を設定
                'v5.2ではScanとSendは統合されているため、FaxSendまたはScanに設定されていれば許可する
                If ("All").Equals(.EnableFaxSend2) OrElse ("All").Equals(.EnableScan2) Then
                    ' Only "All" in either setting allows sending; "BlackOnly" gives False. This
                    ' replaces the IsSend value copied from source.ColorSend above.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count, creating dest when it is Nothing. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter,
                                              ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter,
                                              ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class

End Namespace
