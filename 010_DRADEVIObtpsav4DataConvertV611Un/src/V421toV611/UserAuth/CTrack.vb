' Converts user-authentication track records (a track setting plus its type and size counters)
' from the V421 data objects into the V611 ones. CreateCollection builds a fresh V611 list.
' MoveCollection instead writes converted source records into existing V611 entries flagged as
' appended or modified. Both go through ConvertItem, which hands off to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down to
' ConvertTrackSetting, where it decides how the old print and send permissions become the new
' function-limit strings; every member is Shared and keeps no state between calls.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V421toV611.Common.CCommon

Namespace V421toV611.UserAuth
    ''' <summary>
    ''' Stateless converter; each member works only on the objects passed in and returns or fills
    ''' the V611 counterpart.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' 코레션을 생성한다.
        ''' </summary>
        ''' <param name="sourceList">원본</param>
        ''' <returns></returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV611.Device.UserAuth.CTrackInfoCollection()
            Dim source As DataObjectV421.Device.UserAuth.CTrackInfo

            For Each source In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V611 record
                ' for each source item; a Nothing item in the source list adds Nothing to the
                ' result, so the output keeps the same count and order as the input.
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 리스트간 변환. index지정에 따라 source-&gt;dest로 변환,복사 한다.
        ''' </summary>
        ''' <param name="sourceList">원본</param>
        ''' <param name="destList">대상</param>
        ''' <param name="intStartIndex">시작위치</param>
        ''' <returns></returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal IsMonochrome As Boolean) As Integer
            Dim index As Integer
            Dim intCnt As Integer
            Dim intTbl() As Integer = Nothing
            intCnt = 0
            Dim idx As Integer = 0

            'Track.
            Dim source As DataObjectV421.Device.UserAuth.CTrackInfo
            ' Works in two passes: first it collects the destination slots that may be
            ' overwritten, then it pairs those slots in order with the qualifying source records.
            With destList
                ' The list is only rebuilt when at least one slot exists from intStartIndex to the
                ' end of destList.
                If intStartIndex <= .Count - 1 Then
                    'index 리스트 생성.
                    For index = intStartIndex To .Count - 1
                        ' Only destination entries marked Appended or Modified are candidate
                        ' slots; every other entry from intStartIndex on is skipped and left
                        ' untouched.
                        Select Case CType(.Item(index).EditFlag, DataObjectV611.Device.Common.CEnumDefine.EEditFlag)
                        'EEditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' continue to process
                        Case Else
                            Continue For
                        End Select

                        ' The index table grows by one element per accepted slot, so intTbl always
                        ' holds exactly intCnt entries in ascending destination order.
                        ReDim Preserve intTbl(intCnt)
                        intTbl(intCnt) = index
                        intCnt += 1
                    Next

                    ' 포인터 리스트 작성
                    If intCnt > 0 Then
                        ' Source records flagged Registered, Appended or Modified are matched to
                        ' slots in order, and other source records use up no slot. Example: a
                        ' destList of 5 with start 2 and flags Appended, Deleted, Modified at
                        ' entries 2 to 4 gives intTbl {2, 4}; the first two qualifying source
                        ' records are converted into entries 2 and 4, and the function returns 2.
                        For Each source In sourceList
                            Select Case CType(source.EditFlag, DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
                            'EEditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every candidate slot is filled, so surplus source
                                ' records are dropped rather than appended to destList.
                                If idx >= intCnt Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed here; the entry at that slot is
                                ' updated and stays the same object in the list.
                                ConvertItem(source, .Item(intTbl(idx)), IsMonochrome)
                                idx += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of source records written. It is 0 when intStartIndex is past the end of
            ' destList, when no slot qualifies, or when no source record qualifies.
            Return idx

        End Function

        ''' <summary>
        ''' 데이터간 변환. source-&gt;dest로 변환 복사 한다.
        ''' </summary>
        ''' <param name="source">원본</param>
        ''' <param name="dest">대상</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo, _
                                                     ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CTrackInfo

            ' A missing source yields Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Without a target a new V611 record is created; otherwise the caller's object is
            ' modified and the same reference is returned.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.CTrackInfo()
            End If

            Dim i As Integer

            ' TrackSetting is always replaced with a newly built object because
            ' ConvertTrackSetting is given Nothing, so an existing dest's setting object is not
            ' reused.
            With dest

                'TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                'TrackCounter
                If source.TrackCounter IsNot Nothing Then

                    '⇒DataObjectV611
                    .TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter()

                    ' Reached only when the source has a counter; otherwise an existing dest keeps
                    ' whatever TrackCounter it already had. A new counter object is created here,
                    ' so older counter objects are never updated in place.
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounter List
                        i = 0
                        ' Each counter list is recreated before it is filled, so counters from an
                        ' earlier conversion into the same dest are discarded rather than merged;
                        ' items are appended in source order.
                        .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            '⇒DataObjectV611
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        'CopyCounter List
                        .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            '⇒DataObjectV611
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        'PrintCounter List
                        .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            '⇒DataObjectV611
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        'ScanFaxCounter List
                        .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            '⇒DataObjectV611
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        'TotalSizeCounter List
                        .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            '⇒DataObjectV611
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With

                End If

                ' The V421 edit flag is passed through GetEditFlag to produce the V611 value, and
                ' the counter-clear request is copied unchanged.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' TrackSetting変換
        ''' </summary>
        ''' <param name="source">TrackSetting原本</param>
        ''' <param name="dest">TrackSetting対象</param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

            ' With Nothing as dest a new setting is created; because dest is ByRef, the caller's
            ' variable then refers to the new object as well.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                ' Identity, name, info and password fields are copied directly, without any
                ' transformation.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'TotalPrint
                With .TotalPrint
                    ' The nested groups are written into sub-objects that already exist on dest;
                    ' only their fields are assigned, no new group objects are created.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' across as they are.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    'カラー機の場合
                    If IsMonochrome = False Then
                        ' On a colour device, copy, scan and print take their limit from the two
                        ' print permissions. Colour allowed gives "All" whether or not
                        ' black-and-white is allowed, black-and-white only gives "BlackOnly", and
                        ' neither gives "Off". Example: ColorPrint.IsPrint False with
                        ' BwPrint.IsPrint True yields "BlackOnly" for all three.
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If


                        ' SPEC-CHANGE
                        If source.ColorSend.IsSend = True Then
                            ' Fax and print sending depend only on the colour-send permission:
                            ' allowed gives "All", otherwise "BlackOnly"; this branch never
                            ' produces "Off".
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                        'モノクロ機の場合
                    Else
                        ' On a monochrome device, copy, print and print-send are always "All"
                        ' regardless of the print permissions, while scan and fax send follow the
                        ' colour-send permission.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        ' SPEC-CHANGE
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If

                End With

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled in the converted setting; no source
                    ' field is consulted for them.
                    .IsEnable = False
                End With

                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' TypeCounter変換
        ''' </summary>
        ''' <param name="source">TypeCounter原本</param>
        ''' <param name="dest">TypeCounter対象</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

            ' Because dest is ByRef, the caller also receives the newly created counter through
            ' its own variable, not only through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Counter type and count are copied one to one, so the converted list keeps the
                ' same values in the same order.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' SizeCounter変換
        ''' </summary>
        ''' <param name="source">SizeCounter原本</param>
        ''' <param name="dest">SizeCounter対象</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Size code and count are copied one to one; source is read without a check, so
                ' callers pass a non-Nothing item.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
