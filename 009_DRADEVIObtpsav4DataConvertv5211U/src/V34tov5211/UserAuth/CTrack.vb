' Converts Ver3.4 track records, with their settings and usage counters, into Ver5211 ones.
' CreateCollection builds a new list, while MoveCollection writes converted records into reusable
' slots of an existing Ver5211 list. Both go through ConvertItem. ConvertItem replaces the track
' settings via ConvertTrackSetting, rebuilds the counter lists via ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag with CCommon.GetEditFlag. Items are handled in the
' source collection's enumeration order.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v4.DataConvertV34
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V34tov5211.Common

Namespace V34tov5211.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' データオブジェクトVer3.4のコレクションをデータオブジェクトVer5211のコレクションに変換します.
        ''' </summary>
        ''' <param name="sourceList">Ver3.4のコレクション</param>
        ''' <returns>Ver5211に変換されたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            ' Each source item is converted into a fresh object. A Nothing item makes ConvertItem
            ' return Nothing, and that value is what gets added.
            Dim destList As New DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            Dim objItem As DataObjectV34.Device.UserAuth.CTrackInfo
            For Each objItem In sourceList
                destList.Add(ConvertItem(objItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトVer3.4のコレクションをデータオブジェクトVer5211のコレクションに上書きで変換します.
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換先のコレクション</param>
        ''' <returns>処理件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Returns how many destination slots were overwritten. Items are only refilled, never
            ' added or removed, so destList keeps its Count.
            Dim arrIndex() As Integer = Nothing
            Dim intCounter As Integer
            Dim intLoopCounter As Integer
            Dim intArrCounter As Integer

            intArrCounter = 0
            intCounter = 0

            Dim objItem As DataObjectV34.Device.UserAuth.CTrackInfo

            With destList
                ' Work is done only when at least one entry lies from intStartIndex to the end.
                ' Example: with Count 5, start 3 scans positions 3 and 4, and start 4 scans
                ' position 4.
                If intStartIndex <= (.Count - 1) Then
                    'インデックス退避
                    For intLoopCounter = intStartIndex To .Count - 1
                        ' A slot can be reused only when its record is flagged Deleted or
                        ' Registered. arrIndex collects those positions in ascending order,
                        ' growing by one element per hit, and stays Nothing when none is found.
                        Select Case .Item(intLoopCounter).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve arrIndex(intArrCounter)
                                arrIndex(intArrCounter) = intLoopCounter
                                intArrCounter += 1
                        End Select
                    Next intLoopCounter

                    'データ移送
                    If intArrCounter > 0 Then
                        ' Eligible source items fill the slots in order. Once every slot found
                        ' has been filled, the remaining source items are not written.
                        For Each objItem In sourceList
                            If intCounter >= intArrCounter Then Exit For
                            ' Only source records flagged Registered, Appended or Modified are
                            ' written; others are skipped and do not use up a slot. Example: with
                            ' slots {1, 3} and source flags Deleted, Appended, Modified,
                            ' Registered, the Appended record goes into slot 1 and the Modified
                            ' one into slot 3. The loop then stops with a result of 2, before
                            ' reaching the Registered record.
                            Select Case objItem.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                	DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                	DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The existing slot object is filled in place, so the return
                                    ' value is not needed. The slot takes the source's mapped edit
                                    ' flag, and it keeps its old TrackCounter when the source has
                                    ' none.
                                    ConvertItem(objItem, .Item(arrIndex(intCounter)))
                                    intCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' When fewer eligible source records exist than slots, the remaining slots are left
            ' unchanged. The result is then smaller than the number of slots found.
            Return intCounter
        End Function

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV5211.Device.UserAuth.CTrackInfo) As DataObjectV5211.Device.UserAuth.CTrackInfo
            Dim intCounter As Integer
            ' A Nothing source returns Nothing without creating or changing dest.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CTrackInfo
            End If

            With dest
                'TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                'TrackCounter
                If (source.TrackCounter Is Nothing) = False Then
                    .TrackCounter = New DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intCounter = 0
                        ' Each counter list is created new and filled in source order, so entries
                        ' from an earlier value of dest are dropped rather than merged. Each
                        ' source list must be non-null.
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next
                    End With
                End If

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '最初からデータセット
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            ' ConvertItem always passes Nothing, so on that path a new object is built. The With
            ' blocks below need dest's ColorSend, BoxNumberLimit, FunctionLimit and custom-pattern
            ' sub-objects to be non-null. They also need the source's ColorSend, BoxNumberLimit,
            ' ColorPrint and BwPrint to be non-null.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With                                    'ColorSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' Copy and print share one rule: colour allowed gives All whether or not
                    ' black-and-white is allowed, black-and-white alone gives BlackOnly, and
                    ' neither gives Off. Example: ColorPrint.IsPrint True with BwPrint.IsPrint
                    ' False gives All for both.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax and scan have no Off value here: colour sending gives All, and its
                    ' absence gives BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Both custom patterns are switched off in every converted setting.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Copies the counter type and count into the given or newly created object.
                ' ConvertSizeCounter below does the same with the size code.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
