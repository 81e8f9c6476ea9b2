' Converts V611 user-authentication track records into V30 track objects. CreateCollection builds
' a new V30 list, while MoveCollection overwrites existing V30 items that are marked Modified or
' Deleted. Both rely on ConvertItem, which calls ConvertTrackSetting and then rebuilds the counter
' lists through ConvertTypeCounter and ConvertSizeCounter. Each converter fills the destination it
' is given, or creates one when passed Nothing, and returns it. All methods are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3

Namespace V611toV30.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Appends one converted item per source item, in source order, so the result has the same
        ''' count as sourceList. An empty source gives an empty list, and a Nothing source item adds
        ''' a Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim source As Device.UserAuth.CTrackInfo
            For Each source In sourceList
                'CC:Add By PSAPE For Ver4.0 Request No.16 Track履歴の送信
                destList.Add(CTrack.ConvertItem(source, Nothing))
                'CC:Add End
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Pairs qualifying source items with reusable destination slots in order. For example,
        ''' with intStartIndex 2 and destination items 2 to 4 flagged Modified, another flag, and
        ''' Deleted, the slots are 2 and 4. Given three Registered source items, the first two are
        ''' converted into items 2 and 4, the third is skipped, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim iIdx As Integer
            Dim Num_MOVES As Integer = 0
            ' Holds the destination indexes of the reusable slots in ascending order, growing by
            ' one element per match through ReDim Preserve.
            Dim EDITFLAG_MOVES() As Integer = Nothing
            Dim iIdxFix As Integer = 0
            Dim source As Device.UserAuth.CTrackInfo
            With destList
                ' Nothing is moved unless at least one dest item lies at or after intStartIndex.
                If intStartIndex < .Count Then
                    For iIdx = intStartIndex To .Count - 1
                        Select Case .Item(iIdx).EditFlag
                            Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve EDITFLAG_MOVES(Num_MOVES)
                                EDITFLAG_MOVES(Num_MOVES) = iIdx
                                Num_MOVES += 1
                        End Select
                    Next
                    ' With no Modified or Deleted item at or after intStartIndex, the source is
                    ' never read and 0 is returned.
                    If Num_MOVES > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The check sits inside the qualifying Case, so source items
                                    ' with other flags never use up a slot. Once every slot is
                                    ' filled, the remaining source items are not converted.
                                    If iIdxFix >= Num_MOVES Then Exit For
                                    ' The return value is ignored because ConvertItem writes into
                                    ' the existing destination object in place.
                                    CTrack.ConvertItem(source, .Item(EDITFLAG_MOVES(iIdxFix)))
                                    iIdxFix += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of slots overwritten, which is the smaller of the slot count and
            ' the number of qualifying source items.
            Return iIdxFix
        End Function


        ''' <summary>
        ''' Reuses dest when it is supplied, otherwise creates a new one. TrackSetting is always
        ''' replaced with a new object. TrackCounter is replaced only when the source has one, so a
        ''' reused dest keeps its old TrackCounter when the source TrackCounter is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) As DataObjectV30.Device.UserAuth.CTrackInfo
            'CC:StartRegion S07_Imprimatur 2012/12/03 ユーザー認証情報（V61）V30取込処理改修
            If source Is Nothing Then
                ' A Nothing source returns Nothing even when dest was supplied, and that dest is
                ' left unchanged.
                Return Nothing
            End If
            'CC:EndRegion

            If dest Is Nothing Then
                dest = New DataObjectV30.Device.UserAuth.CTrackInfo
            End If


            Dim iIdx As Integer

            With dest
                'CC:StartRegion 追加 S2 2017/9/22 OP-02-T001-F050対応 TrackSetting
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                'CC:EndRegion

                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object and new collections are built here, so the counters of
                    ' a reused dest are discarded rather than merged.
                    .TrackCounter = New DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        iIdx = 0

                        .TotalCounterList = New DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Index-based copying keeps the source order in each counter list.
                        For iIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(iIdx), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(iIdx), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(iIdx), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iIdx), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iIdx), Nothing))
                        Next
                    End With
                End If
                ' The V611 edit flag is translated through the shared helper because the two
                ' versions use different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear



            End With

            Return dest
        End Function

        ''' <summary>
        ''' Assigns into the TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects
        ''' already held by dest rather than replacing them, so those objects must exist on dest.
        ''' Because dest is ByRef, a caller passing a Nothing variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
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


                ' The copied IsPrint and IsSend values are overwritten below by values derived
                ' from FunctionLimit.
                Dim fl As Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
                ' Any "All" among copy, print-send and print wins over "BlackOnly". For example,
                ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" enables both colour and
                ' black-and-white printing. The comparisons are case-sensitive, and a Nothing
                ' field never matches.
                If "All".Equals(fl.EnableCopy2) OrElse "All".Equals(fl.EnablePrintSend2) OrElse "All".Equals(fl.EnablePrint2) Then
                    ' フルカラー → 可
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(fl.EnableCopy2) OrElse "BlackOnly".Equals(fl.EnablePrintSend2) OrElse "BlackOnly".Equals(fl.EnablePrint2) Then
                    ' フルカラー → 不可、モノクロ → 可
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' フルカラー → 不可、モノクロ → 不可
                    dest.ColorPrint.IsPrint = False
                    ' Any other value, including Nothing or different casing, disables both colour
                    ' and black-and-white printing.
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour send depends only on the fax-send and scan limits. A "BlackOnly" value
                ' here counts as not allowed.
                If "All".Equals(fl.EnableFaxSend2) OrElse "All".Equals(fl.EnableScan2) Then
                    ' カラー送信 → 可
                    dest.ColorSend.IsSend = True
                Else
                    ' カラー送信 → 不可
                    dest.ColorSend.IsSend = False
                End If
            End With

            Return dest
        End Function
        'CC:End Add

        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper size code and its count unchanged. A new object is created when dest is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
