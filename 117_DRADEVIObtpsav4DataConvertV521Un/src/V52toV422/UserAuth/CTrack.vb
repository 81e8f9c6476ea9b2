' Copies user-authentication track records (account settings plus usage counters) into CTrackInfo
' objects, field by field. CreateCollection builds a fresh list, while MoveCollection overwrites
' chosen entries of an existing list in place. Both send each record through ConvertItem, which
' hands the setting to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. The converters share no state: each fills the object it is given, or a new
' one when given Nothing, and returns it. Print and send permissions are not copied as stored but
' derived from the FunctionLimit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V52toV422.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Every source record becomes a new CTrackInfo, in source order. A Nothing entry comes back
    ''' from ConvertItem as Nothing and is still added, so both lists keep the same count.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection

        Dim destList As New CTrackInfoCollection()
        For Each sourceItem As CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. It is 0 when intStartIndex is at or
    ''' past destList.Count, or when no slot qualifies. The list itself is never replaced; only its
    ''' items are refilled.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                           ByRef destList As CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim destCount As Integer = 0
        Dim destIndex() As Integer = Nothing
        Dim destIndexCount As Integer = 0

        With destList

            '更新先インデックス設定
            If intStartIndex < .Count Then
                ' Example: with Count 5, intStartIndex 2 and flags Appended, Modified, Registered
                ' at 2..4, destIndex ends as {2, 4}.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per kept slot, so destIndexCount always equals its
                    ' length.
                    ReDim Preserve destIndex(destIndexCount)
                    destIndex(destIndexCount) = i
                    destIndexCount += 1

                Next i

                If destIndexCount > 0 Then
                    ' NOCHANGE, UPDATE and DELETE source items fill those slots in order. Once
                    ' the slots are used up, the remaining items are not written.
                    For Each sourceItem As CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Continuing the example: if three source items are Modified, the
                            ' first two fill slots 2 and 4 and the loop stops at the third.
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                                If destCount >= destIndexCount Then Exit For
                                ConvertItem(sourceItem, .Item(destIndex(destCount)))
                                destCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return destCount

    End Function

    ''' <summary>
    ''' When dest is given, its fields are overwritten in place and the same instance is returned.
    ''' If source has no TrackCounter, dest keeps whatever TrackCounter it already had.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New CTrackInfo()
        With dest
            ' Nothing is passed, so a new CTrackSetting replaces dest's setting instead of
            ' refilling the existing one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter()
                With .TrackCounter
                    Dim i As Integer
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is rebuilt from an empty collection, so old entries in
                    ' dest are dropped, not merged.
                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i
                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i
                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i
                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i
                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If
            ' The edit flag goes through CCommon.GetEditFlag rather than being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
                                               ByRef dest As CTrackSetting) As CTrackSetting

        ' Because dest is ByRef, a caller's Nothing variable also ends up pointing at the new
        ' instance.
        If dest Is Nothing Then dest = New CTrackSetting()

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '口座停止
            .AccountStop = source.AccountStop

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This IsPrint value, like ColorPrint.IsPrint and ColorSend.IsSend below, is
                ' overwritten later by the FunctionLimit rules.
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

            With source.FunctionLimit

                ' "All" in any of the three copy/print fields wins over "BlackOnly" in another.
                ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" allows both colour and
                ' black. String.Equals is an ordinal, case-sensitive match, and a Nothing field
                ' matches neither value.
                If ((("All".Equals(.EnableCopy2)) OrElse _
                     ("All".Equals(.EnablePrintSend2))) OrElse
                    ("All".Equals(.EnablePrint2))) Then

                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf ((("BlackOnly".Equals(.EnableCopy2)) OrElse _
                         ("BlackOnly".Equals(.EnablePrintSend2))) OrElse
                        ("BlackOnly".Equals(.EnablePrint2))) Then

                    ' Only black-and-white output is allowed here.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else

                    ' Any other value, including Nothing, turns off both colour and black
                    ' printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                ' Colour sending depends only on the fax and scan fields, and is on only when one
                ' of them is exactly "All".
                If ("All".Equals(.EnableFaxSend2)) OrElse
                    ("All".Equals(.EnableScan2)) Then

                    dest.ColorSend.IsSend = True

                Else

                    dest.ColorSend.IsSend = False

                End If

            End With

        End With

        Return dest

    End Function

    '''<summary>
    '''ユーザ認証管理機能情報変換（タイプ別枚数カウンタ）
    '''</summary>
    '''<param name="source">変換元クラスのインスタンス</param>
    '''<param name="dest">変換先クラスのインスタンス</param>
    '''<returns>変換先クラスインスタンス</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                               ByRef dest As CTypeCounter) As CTypeCounter

        ' Only the type name and count are copied. In ConvertItem a new counter is always created,
        ' because Nothing is passed as dest.
        If dest Is Nothing Then dest = New CTypeCounter()

        With dest

            '種別名
            .CounterType = source.CounterType

            '枚数
            .Count = source.Count

        End With

        Return dest

    End Function

    '''<summary>
    '''ユーザ認証管理機能情報変換（サイズ別枚数カウンタ）
    '''</summary>
    '''<param name="source">変換元クラスのインスタンス</param>
    '''<param name="dest">変換先クラスのインスタンス</param>
    '''<returns>変換先クラスインスタンス</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter

        ' Same pattern as ConvertTypeCounter, copying the size code and count.
        If dest Is Nothing Then dest = New CSizeCounter()

        With dest

            'サイズコード
            .SizeCode = source.SizeCode

            '枚数
            .Count = source.Count

        End With

        Return dest

    End Function

End Class
End Namespace
