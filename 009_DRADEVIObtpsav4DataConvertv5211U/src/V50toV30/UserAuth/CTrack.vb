' Converts track records from the V50 data objects back into their V30 counterparts. It can either
' produce a new collection or overwrite chosen slots of an existing one. CreateCollection and
' MoveCollection pass each record to ConvertItem, which rebuilds the track settings through
' ConvertTrackSetting, the counter lists through ConvertTypeCounter and ConvertSizeCounter, and
' the edit flag through the V50toV30 CCommon.GetEditFlag. ConvertTrackSetting folds the V50
' function-limit strings into the V30 print and send booleans.
Imports V30Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Imports V30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports V50Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V50toV30.Common

Namespace V50toV30.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Converts each source track into a new V30 object in source order; Nothing elements stay
    ''' Nothing in the result.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V50UserAuth.CTrackInfoCollection) As V30UserAuth.CTrackInfoCollection
        Dim itemResult As New V30UserAuth.CTrackInfoCollection

        For Each itemTrack As V50UserAuth.CTrackInfo In sourceList
            itemResult.Add(ConvertItem(itemTrack, Nothing))
        Next

        Return itemResult
    End Function
    ''' <summary>
    ''' Destination items at or after intStartIndex that are flagged Modified or Appended are
    ''' collected as overwrite targets. Qualifying source items are then converted onto those
    ''' targets one by one in order. The return value is the number of destination items
    ''' overwritten: 0 when the start index is past the end or either side has no qualifying item.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V50UserAuth.CTrackInfoCollection, ByRef destList As V30UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim idx As Integer
        Dim indexRange() As Integer = Nothing
        Dim indexNum = 0
        ' count is both the position in indexRange for the next overwrite and the final result.
        Dim count As Integer = 0
        Dim destitem As V30UserAuth.CTrackInfo

        With destList
            ' The scan runs only when intStartIndex is at or before the last destination item.
            If (intStartIndex <= .Count - 1) Then
                For idx = intStartIndex To .Count - 1
                    Select Case .Item(idx).EditFlag
                        Case V30Common.CEnumDefine.EEditFlag.Modified, V30Common.CEnumDefine.EEditFlag.Appended
                            'ok
                        Case Else
                            ' Only qualifying indices reach the ReDim below, so indexRange holds
                            ' them in ascending order with no gaps.
                            Continue For
                    End Select
                    ReDim Preserve indexRange(indexNum)
                    indexRange(indexNum) = idx
                    indexNum += 1
                Next

                '変更がない場合は上書き処理を行わない
                If indexNum > 0 Then
                    ' The nth source item flagged None, Read or Delete overwrites the nth kept
                    ' destination index. The two must therefore match in order. Once the kept indices
                    ' are used up, the remaining such source items are skipped.
                    For Each item As V50UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Only source items flagged Registered or Deleted qualify; every other
                            ' source item is passed over and uses no destination slot.
                            Case V50Common.CEnumDefine.EEditFlag.Registered, V50Common.CEnumDefine.EEditFlag.Registered, V50Common.CEnumDefine.EEditFlag.Deleted
                                'ok
                            Case Else
                                Continue For
                        End Select
                        If count >= indexNum Then Exit For
                        destitem = .Item(indexRange(count))
                        ' destitem is not Nothing, so ConvertItem fills the object already held by
                        ' destList and its return value is not needed.
                        ConvertItem(item, destitem)

                        count += 1
                    Next
                End If

            End If
        End With

        Return count
    End Function
    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing, and
    ''' returns it. The track setting is always rebuilt as a new V30 object. The counter block is
    ''' replaced only when the source has one, so an existing counter block on dest survives when
    ''' the source's is Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V50UserAuth.CTrackInfo, ByVal dest As V30UserAuth.CTrackInfo) As V30UserAuth.CTrackInfo
        If (source Is Nothing) Then
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New V30UserAuth.CTrackInfo
        End If
        Dim idx As Integer
        With dest
            '個体情報
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            '総枚数
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New V30Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '総枚数 Total
                    idx = 0
                    ' Each counter list starts empty and is refilled with one converted element
                    ' per source element, so its count and order match the source.
                    .TotalCounterList = New V30Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next
                    '総枚数 Copy
                    .CopyCounterList = New V30Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next
                    '総枚数 Print
                    .PrintCounterList = New V30Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next
                    '総枚数 ScanFax
                    .ScanFaxCounterList = New V30Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next
                    '総枚数 Size
                    .TotalSizeCounterList = New V30Parameter.CSizeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If

            ' Uses the V50toV30 CCommon mapping, so a flag outside its seven cases becomes the V30
            ' enum's default value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies the track identity, password and limit fields, then overwrites the copied IsPrint and
    ''' IsSend booleans from the V50 function-limit strings. That block must stay after the BwPrint,
    ''' ColorPrint and ColorSend copies, or the copied values would win.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V50Parameter.CTrackSetting, ByRef dest As V30Parameter.CTrackSetting) As V30Parameter.CTrackSetting
        If (dest Is Nothing) Then
            dest = New V30Parameter.CTrackSetting
        End If

        With dest
            '個体情報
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

            'モノクロ
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'カラー
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'Box
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'FunctionLimit
            With source.FunctionLimit
                ' Print permission follows the highest of EnableCopy2, EnablePrintSend2 and
                ' EnablePrint2. Any "All" turns both colour and black printing on; otherwise any
                ' "BlackOnly" allows black only; otherwise both are off. For example, Copy
                ' "BlackOnly", Print "Off" and PrintSend "All" gives both True. A Nothing string
                ' simply fails each Equals test, and EnableScan2 does not affect printing.
                If Not "All".Equals(.EnableCopy2) AndAlso _
                   Not "All".Equals(.EnablePrintSend2) AndAlso _
                   Not "All".Equals(.EnablePrint2) _
                Then
                    If "BlackOnly".Equals(.EnableCopy2) OrElse _
                       "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(.EnablePrint2) _
                    Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                Else
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End If

                ' Colour sending is on only when fax send or scan is "All"; "BlackOnly" counts as
                ' off here.
                If "All".Equals(.EnableFaxSend2) OrElse _
                   "All".Equals(.EnableScan2) _
                Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With


        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when Nothing and returning it
    ''' through both the ByRef parameter and the result.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V50Parameter.CTypeCounter, ByRef dest As V30Parameter.CTypeCounter) As V30Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New V30Parameter.CTypeCounter
        End If

        With dest
            'TypeCounter
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, carrying the paper size code with its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V50Parameter.CSizeCounter, ByRef dest As V30Parameter.CSizeCounter) As V30Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New V30Parameter.CSizeCounter
        End If

        With dest
            '用紙号
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
