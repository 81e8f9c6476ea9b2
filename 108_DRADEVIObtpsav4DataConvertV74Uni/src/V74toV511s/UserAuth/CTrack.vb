' Converts user-authorization track records from the V74 data objects into the V511s data objects.
' CreateCollection builds a new destination list, while MoveCollection writes qualifying source
' entries into existing destination entries marked for modification or deletion. Both send each
' record through ConvertItem, which passes the track settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. All methods are shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV511s.Common.CCommon

Namespace V74toV511s.UserAuth
Public Class CTrack

#Region "Public Function"

    ''' <param name="sourceList">変換元</param>
    ''' <returns>交換結果</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DataObjectV511s.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV511s.Device.UserAuth.CTrackInfoCollection()

        ' Each source entry gets a newly built destination object, added in source order.
        For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <returns>放り込んだ件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim arrEditTarget() As Integer = Nothing        ' 編集対象インデックス
        Dim intEditTargetCount As Integer = 0           ' 編集対象数
        Dim intResultCount As Integer = 0               ' 放り込んだ数

        ' 対象がない場合は終了
        If intStartIndex > destList.Count - 1 Then
            ' This is reached when the start index lies past the last destination entry, which
            ' includes any non-negative start on an empty list, so nothing is written.
            Return intResultCount
        End If

        '編集対象権数量算出
        For i As Integer = intStartIndex To destList.Count - 1
            ' Only destination entries flagged Modified or Deleted are recorded as slots that may
            ' be overwritten, and they are filled in ascending index order.
            Select Case destList.Item(i).EditFlag
                Case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' The array grows by one element per match, so it ends with exactly
                    ' intEditTargetCount indices.
                    ReDim Preserve arrEditTarget(intEditTargetCount)
                    arrEditTarget(intEditTargetCount) = i
                    intEditTargetCount += 1
            End Select
        Next

        If intEditTargetCount <= 0 Then
            Return intResultCount
        End If

        'それぞれのデータを代入する
        For Each source As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            ' Only source entries flagged Registered, Appended or Deleted are placed, and other
            ' entries are skipped without using a slot. For example, with slots {1, 3} and source
            ' flags Registered, some other flag, Appended, Deleted, the first entry goes to slot 1
            ' and the third to slot 3. The fourth entry then ends the loop, and 2 is returned.
            Select Case source.EditFlag
                Case v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered,
                     v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended,
                     v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted

                    ' Qualifying source entries left over after every slot is filled are not
                    ' placed.
                    If intResultCount >= intEditTargetCount Then Exit For
                    ' ConvertItem fills the existing destination object in place, so the list
                    ' entry is updated and the returned reference is not needed.
                    ConvertItem(source, destList.Item(arrEditTarget(intResultCount)))
                    intResultCount += 1
            End Select
        Next

        ' This is the number of slots written, which is the number of qualifying source
        ' entries, capped at the number of edit or delete slots.
        Return intResultCount
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV511s.Device.UserAuth.CTrackInfo) As DataObjectV511s.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves dest unchanged. When a dest is given, that
        ' same object is filled and returned.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.CTrackInfo

        With dest
            ' TrackSetting is always replaced by a newly built object rather than updated in
            ' place.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, CType(Nothing, DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting))

            ' When the source has no TrackCounter, the destination keeps its current TrackCounter.
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object is built and each of its lists is recreated, so any earlier
                ' destination counts are discarded.
                .TrackCounter = New DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer

                    .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each source counter list must be non-Nothing because its Count is read
                    ' directly. An empty list gives an empty destination list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), CType(Nothing, DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter)))
                    Next

                End With
            End If
            ' The edit flag is translated by GetEditFlag rather than copied, because the two
            ' versions use separate EEditFlag enums.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
        ' source and each nested part it reads (TotalPrint, BwPrint, ColorPrint, ColorSend,
        ' BoxNumberLimit, FunctionLimit) must be non-Nothing, and so must the matching parts of
        ' dest, since each is dereferenced directly. Because dest is ByRef, a caller that passes a
        ' Nothing variable receives the new object in it.
        If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting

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
                ' This copied IsPrint value, and the ColorPrint one below, are overwritten by the
                ' FunctionLimit rules at the end.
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
        End With

        With source.FunctionLimit
            ' Print permission comes from three text settings. If any one equals "All", both
            ' colour and black-and-white are allowed; otherwise, if any equals "BlackOnly", only
            ' black-and-white is allowed; otherwise neither is. For example, EnableCopy2
            ' "BlackOnly" with EnablePrint2 "All" takes the first branch and sets both to True.
            ' The comparisons are case-sensitive, and a Nothing setting matches neither value.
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

            ' Colour sending is allowed only when the fax-send or scan setting is exactly "All",
            ' and this replaces the value copied from source.ColorSend.
            If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With

        Return dest
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        ' A supplied dest is overwritten field by field and returned; otherwise a new object is
        ' created and returned.
        If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        ' The size code and its count are copied unchanged into dest, which is created first if
        ' Nothing.
        If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
