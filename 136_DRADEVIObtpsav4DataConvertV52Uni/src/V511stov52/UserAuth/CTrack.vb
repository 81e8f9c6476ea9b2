' Converts user-authentication track data from the V511s data objects into their V52 counterparts.
' CreateCollection builds a new V52 collection by passing each source track through ConvertItem,
' while MoveCollection writes source tracks into existing slots of a V52 collection instead of
' appending. ConvertItem does the work for one track: it hands the setting block to
' ConvertTrackSetting and rebuilds each counter list through ConvertTypeCounter or
' ConvertSizeCounter. Each converter accepts a Nothing destination and then allocates one, so the
' same routines serve both creating and overwriting. Every member is Shared and no state is kept
' between calls.
Namespace V511stov52.UserAuth
Public Class CTrack
#Region "生成"


    ''' <summary>
    ''' 機能:引数をもとに、CTrackInfoCollectionオブジェクトの生成と値をセットする
    ''' </summary>
    ''' <param name="sourceList">生成元のオブジェクト</param>
    ''' <returns>生成したオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection) _
            As DataObjectV52.Device.UserAuth.CTrackInfoCollection

        ' The result is always a new collection; sourceList itself is only read.
        Dim outputList As New DataObjectV52.Device.UserAuth.CTrackInfoCollection

        For Each cTrackInfo As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes each entry a new V52 object, added in the
            ' order sourceList enumerates. A Nothing source item makes ConvertItem return Nothing,
            ' and that is added as it is.
            outputList.Add(ConvertItem(cTrackInfo, Nothing))
        Next

        Return outputList

    End Function
#End Region

#Region "情報の移動"

    ''' <summary>
    ''' Overwrites existing destination tracks instead of adding new ones, and returns how many
    ''' source tracks were copied. For example, destination flags [Registered, Other, Appended,
    ''' Appended] with intStartIndex 1 give eligible slots 2 and 3. Source flags [Modified, Other,
    ''' Registered, Registered] then copy source 0 into slot 2 and source 2 into slot 3. The loop
    ''' stops before source 3 and returns 2.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                                   ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intTargetIndex As Integer
        ' Collects the destination indices that may be overwritten. intTargetIndex counts them and
        ' is also the position where the next index is stored.
        Dim targetIndex() As Integer = Nothing

        intTargetIndex = 0
        Dim maxCount As Integer = 0

        With destList
            ' A start index beyond the last slot skips the search, so nothing is copied and 0 is
            ' returned.
            If intStartIndex <= .Count - 1 Then
                '上書き可能なトラック情報を検索
                For i = intStartIndex To .Count - 1
                    ' Only slots at or after intStartIndex whose flag is Appended or Registered
                    ' are eligible. Any slot with another flag is left untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one element per match and keeps the earlier
                            ' indices, so it ends exactly intTargetIndex long.
                            ReDim Preserve targetIndex(intTargetIndex)
                            targetIndex(intTargetIndex) = i
                            intTargetIndex += 1
                        Case Else

                    End Select
                Next
                ' With no eligible slot, nothing is copied and 0 is returned.
                If intTargetIndex > 0 Then
                    For Each cTrackInfo As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                        ' Stops once every eligible slot is filled. Any remaining source tracks
                        ' are dropped, and the return value does not count them.
                        If maxCount >= intTargetIndex Then Exit For
                        ' Only source tracks flagged Registered or Modified are copied. Other
                        ' source tracks are skipped without using up a slot.
                        Select Case cTrackInfo.EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                                'コレクションの要素が存在する
                                '設定項目のコピー
                                Call ConvertItem(cTrackInfo, .Item(targetIndex(maxCount)))
                                ' Slots are filled in ascending index order, so the n-th copied
                                ' source track goes into the n-th eligible destination slot.
                                maxCount += 1

                            Case Else

                        End Select
                    Next

                End If
            End If
        End With
        Return maxCount
    End Function
#End Region

#Region "情報の設定"


    ''' <summary>
    ''' 機能:各インテグレーション共通ユーザー認証対象情報を設定する
    ''' </summary>
    ''' <param name="source">元オブジェクト</param>
    ''' <param name="dest">先オブジェクト</param>無指定可
    ''' <returns>先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) _
                                        As DataObjectV52.Device.UserAuth.CTrackInfo

        '引数NULLならエラー終了
        If source Is Nothing Then Return Nothing
        ' When a destination is given, it is updated in place through its reference. This is how
        ' MoveCollection changes items that already sit in the collection.
        If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.CTrackInfo

        With dest
            ' The track setting is always replaced by a newly built object, never merged into the
            ' destination's existing one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, a supplied destination keeps its TrackCounter.
            ' Otherwise the counter is replaced as a whole, so earlier entries in all five lists
            ' are discarded.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0

                    ' Each list is rebuilt element by element in source order. The source lists
                    ' are read without checks, so they must be non-Nothing whenever TrackCounter
                    ' is.
                    .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag goes through Common.CCommon.GetEditFlag instead of being assigned
            ' directly, because the two versions use separate enumeration types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 機能:各インテグレーション共通ユーザー認証トラック設定を設定する
    ''' </summary>
    ''' <param name="source">元オブジェクト</param>
    ''' <param name="dest">先オブジェクト</param>無指定可
    ''' <returns>先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a caller that passes a Nothing variable also receives the new object
        ' in that variable.
        If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The nested With blocks write into sub-objects that dest already holds. source and
            ' its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members are read
            ' without checks, so all must be non-Nothing.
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
            'V52 Function機能制限
            With .FunctionLimit
                ' Derives the V52 function limits from the two print permissions, and copy, scan
                ' and print always get the same value. Colour permission alone yields All whatever
                ' the black-and-white flag says, black-and-white alone yields BlackOnly, and
                ' neither yields Off. For example, ColorPrint.IsPrint False with BwPrint.IsPrint
                ' True gives BlackOnly for all three.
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
                ' The fax and print send limits depend only on ColorSend.IsSend, and they are
                ' never set to Off.
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnablePrintSend2 = "All"
                Else
                    '仕様Pに存在しないが、仕様的にBlackOnlyとしておく(2013/08/01)
                    .EnableFaxSend2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                End If
            End With
            ' Both custom patterns are disabled whatever the source holds.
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
    ''' 機能:モード別カウンタ情報を設定する
    ''' </summary>
    ''' <param name="source">元オブジェクト</param>
    ''' <param name="dest">先オブジェクト</param>無指定可
    ''' <returns>先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

        ' Only the counter type and count are carried over. As in ConvertTrackSetting, a Nothing
        ' dest variable receives the new object through ByRef.
        If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 機能:サイズ別カウンタ情報を設定する
    ''' </summary>
    ''' <param name="source">元オブジェクト</param>
    ''' <param name="dest">先オブジェクト</param>無指定可
    ''' <returns>先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

        ' Copies only the size code and count. A Nothing dest is replaced by a new object, and the
        ' caller's variable receives it as well.
        If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function


#End Region

End Class
End Namespace
