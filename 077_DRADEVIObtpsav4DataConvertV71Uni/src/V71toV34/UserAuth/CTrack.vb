' Converts V71 account-tracking entries, their settings and their usage counters into V34 objects.
' CreateCollection builds a fresh V34 list by running ConvertItem on every source entry.
' MoveCollection instead writes converted source entries over existing destination slots flagged
' Registered or Modified. ConvertItem hands the track settings to ConvertTrackSetting, the
' per-type and per-size counters to ConvertTypeCounter and ConvertSizeCounter, and the edit flag
' to CCommon.GetEditFlag, while ConvertTrackSetting derives the print and colour-send permissions
' from the V71 string limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V71toV34.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Each source entry produces exactly one appended result, in order; a Nothing entry is added
    ''' as Nothing, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV34.Device.UserAuth.CTrackInfoCollection

        For Each item As CTrackInfo In sourceList

            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList

    End Function
    ''' <summary>
    ''' Returns how many destination slots were overwritten. For example, take a destination of five
    ''' entries and a start index of 2, where entries 2 and 4 are Registered or Modified; the slots
    ''' are {2, 4}. If the source holds three Appended entries, the first two are converted into
    ''' slots 2 and 4, the third is skipped, and 2 is returned. The destination never grows or
    ''' shrinks here.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' destListTmp refers to the caller's list, so converting into its items changes the
        ' caller's entries directly; the ByRef destList reference itself is never replaced.
        Dim destListTmp As DataObjectV34.Device.UserAuth.CTrackInfoCollection = destList

        ' 削除イメージコレクション取得：Start
        Dim removeImage As Integer() = Nothing
        Dim removeImageIndex As Integer = 0
        Dim intLoop As Integer = 0
        Dim addCount As Integer = 0

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < destListTmp.Count Then

            ' Slots are collected in ascending index order, and the array grows by one element per
            ' match; entries with any other flag are left untouched.
            For intLoop = intStartIndex To (destListTmp.Count - 1)

                Select Case destListTmp.Item(intLoop).EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified
                        ReDim Preserve removeImage(removeImageIndex)
                        removeImage(removeImageIndex) = intLoop
                        removeImageIndex += 1
                End Select

            Next

            ' 足りない分
            If removeImageIndex > 0 Then

                ' Source entries flagged Appended, Registered or Modified fill the collected slots
                ' in source order; any other source entry is passed over without using a slot.
                For Each item As CTrackInfo In sourceList

                    Select Case item.EditFlag

                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Stops once every collected slot is used, so further source entries
                            ' are ignored and never appended.
                            If addCount >= removeImageIndex Then Exit For
                            ' The existing destination entry is updated in place, and its EditFlag
                            ' and TrackSetting are replaced by the converted source values.
                            ConvertItem(item, destListTmp.Item(removeImage(addCount)))
                            addCount += 1
                    End Select

                Next
            End If
        End If

        ' 参照を解除
        destListTmp = Nothing

        Return addCount
    End Function

    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV34.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' A new track setting object is always created, even when dest is an existing entry,
            ' so the previous setting object is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' 種別が追加の場合のみ
            If Not source.TrackCounter Is Nothing Then

                ' Reached only when the source has counters; otherwise an existing destination
                ' keeps its previous TrackCounter untouched. Each counter list is rebuilt as a new
                ' collection, with one converted item per source item, in order.
                .TrackCounter = New DataObjectV34.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim iLoop As Integer = 0

                    ' トータル
                    .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(iLoop), Nothing))
                    Next

                    ' コピー
                    .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(iLoop), Nothing))
                    Next

                    ' プリント
                    .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(iLoop), Nothing))
                    Next

                    ' スキャンファックス
                    .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(iLoop), Nothing))
                    Next

                    ' 総印刷長
                    .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                    For iLoop = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(iLoop), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through the name-based mapping, so a V71 flag with no V34 mapping
            ' ends up as the V34 zero value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

        ' インスタンス生成
        If dest Is Nothing Then
            dest = New DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' トータル
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' ColorSend
            With .ColorSend
                ' This copied IsSend is replaced below: it ends True only when fax send or scan is
                ' All, and False for any other combination.
                .IsSend = source.ColorSend.IsSend
            End With

            ' BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With source.FunctionLimit

                ' The BwPrint and ColorPrint IsPrint values just copied are overwritten here. Any
                ' All among copy, print-send and print enables both; otherwise any BlackOnly
                ' enables black-and-white only; otherwise both are off. Because Equals is called
                ' on the literal, a Nothing limit does not throw and simply counts as no match.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then

                    ' カラープリント= 使用可の場合
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then

                    ' モノクロプリント = 使用可の場合
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else

                    ' 両方 off
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' ColorSend
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then

                    ' カラーセンドは使用可能
                    dest.ColorSend.IsSend = True
                Else

                    ' カラーセンドは使用不可
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return dest

    End Function
    ''' <summary>
    ''' ConvertTypeCounter and ConvertSizeCounter each copy the counter kind and the count
    ''' unchanged, filling a supplied object, or a new one when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
