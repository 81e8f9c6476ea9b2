' Converts user-authentication track data from the V521 object model into the V421 one.
' CreateCollection builds a new V421 list by running every source item through ConvertItem.
' MoveCollection instead writes converted source items into V421 items already in a list whose
' flag is Appended or Modified. ConvertItem converts the setting through ConvertTrackSetting and
' the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag
' through CCommon.GetEditFlag. Aliases ending in 4 name V421 classes and those ending in 5 name
' V521 classes; the unaliased V421 Device.Common import supplies the CEnumDefine used in
' MoveCollection.
Imports CBwPrint4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CBwPrint
Imports CColorPrint4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CColorPrint
Imports CFunctionLimit4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CFunctionLimit
Imports CSizeCounter4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterCollection4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
Imports CTotalPrint4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTotalPrint
Imports CTrackBoxLimit4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackBoxLimit
Imports CTrackColorSend4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackColorSend
Imports CTrackCounter4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackCounter
Imports CTrackInfo4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
Imports CTrackInfoCollection4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
Imports CTrackSetting4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
Imports CTypeCounter4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterCollection4 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
Imports CTotalPrint5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTotalPrint
Imports CBwPrint5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CBwPrint
Imports CColorPrint5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CColorPrint
Imports CColorSend5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackColorSend
Imports CBoxLimit5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackBoxLimit
Imports CFunctionLimit5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit
Imports CSizeCounter5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
Imports CSizeCounterCollection5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
Imports CTrackCounter5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
Imports CTrackInfo5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
Imports CTrackInfoCollection5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection
Imports CTrackSetting5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
Imports CTypeCounter5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
Imports CTypeCounterCollection5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
Imports EEditFlag5 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV421.Common.CCommon
Namespace V521toV421.UserAuth
    ''' <summary>
    ''' Stateless holder of shared conversion functions; nothing is kept between calls.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Keeps source order one to one, and a Nothing source item becomes a Nothing entry because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection5) As CTrackInfoCollection4
            Dim listDest As New CTrackInfoCollection4
            Dim itemSource As CTrackInfo5

            For Each itemSource In sourceList
                listDest.Add(ConvertItem(itemSource, Nothing))
            Next
            Return listDest
        End Function
        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: destination flags [None,
        ''' Appended, None, Modified] with intStartIndex 1 give slots [1, 3]; source flags
        ''' [Registered, Modified, Deleted] then fill slot 1 and slot 3, the third item stops the
        ''' loop, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection5, ByRef destList As CTrackInfoCollection4, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Stays Nothing until the first matching slot is found, which is why it is read only
            ' under the intCountAdd > 0 check.
            Dim arrList() As Integer = Nothing
            Dim intCountAdd As Integer = 0
            Dim intCount As Integer = 0
            Dim itemSource As CTrackInfo5

            ' listArgsを検索し、追加分、変更分をarrListに入れておく。
            With destList
                ' The scan runs only when intStartIndex is not past the last index. Otherwise nothing
                ' is overwritten and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve on a Nothing array creates it, then grows it by one
                        ' element per matching slot, so the indices stay in ascending order.
                        ReDim Preserve arrList(intCountAdd)
                        arrList(intCountAdd) = i
                        intCountAdd += 1
                    Next

                    ' 追加分、変更分を設定する
                    If intCountAdd > 0 Then
                        ' Source items flagged Delete, None or Update are paired with those slots
                        ' purely by position: the first such source item fills arrList(0), the
                        ' next arrList(1), and so on. Once the collected slots are used up, the
                        ' remaining source items are not written.
                        For Each itemSource In sourceList
                            Select Case itemSource.EditFlag
                                ' Only these three V521 flags take a slot; a source item with any
                                ' other flag is passed over and uses up no slot.
                                Case EEditFlag5.Deleted, EEditFlag5.Registered, EEditFlag5.Modified
                                    If intCount >= intCountAdd Then Exit For
                                    ' The existing destination object is filled in place and the
                                    ' return value is ignored. Its EditFlag is replaced by the
                                    ' mapped source flag, and its TrackSetting is replaced by a
                                    ' new object.
                                    ConvertItem(itemSource, .Item(arrList(intCount)))
                                    intCount += 1
                                Case Else
                            End Select
                        Next

                    End If
                End If
            End With
            ' Is 0 when intStartIndex is past the end, when no slot is flagged Appended or
            ' Modified, or when no source item carries one of the three flags.
            Return intCount
        End Function
        ''' <summary>
        ''' A Nothing source yields Nothing and leaves dest untouched. Otherwise dest, or a new
        ''' object when dest is Nothing, is filled and returned. dest is ByVal, so a caller that
        ''' passes Nothing gets the new object only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo5, ByVal dest As CTrackInfo4) As CTrackInfo4
            Dim i As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo4
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any
                ' setting dest already held is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Counter
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New CTrackCounter4
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is rebuilt from empty in source order, so entries
                        ' already in a reused dest are dropped. The source lists are read without
                        ' a Nothing check.
                        .TotalCounterList = New CTypeCounterCollection4
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection4
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection4
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection4
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection4
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' The V521 flag is translated rather than copied, because the two versions use
                ' different enumerations.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function
        ''' <summary>
        ''' source and its nested objects are read without Nothing checks. Because dest is ByRef, a
        ''' Nothing argument is replaced in the caller's variable by the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting5, ByRef dest As CTrackSetting4) As CTrackSetting4

            If dest Is Nothing Then
                dest = New CTrackSetting4
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' These blocks write into sub-objects that dest already holds; none is created
                ' here.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This copied IsPrint, and the ColorPrint and ColorSend values below, are
                    ' always overwritten by the FunctionLimit rules further down, so the source
                    ' values never reach the result.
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

                ' FunctionLimit
                With source.FunctionLimit
                    ' "All" in any of the three copy and print settings enables both colour and
                    ' black printing, and it wins over "BlackOnly". For example, copy "BlackOnly"
                    ' with print "All" gives both True. The test is an exact, case-sensitive
                    ' match, and a Nothing setting matches nothing.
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

                    ' Colour sending is True only when fax send or scan is exactly "All"; any
                    ' other value, such as "BlackOnly", gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                    "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object that is
        ''' both returned and stored back through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter5, ByRef dest As CTypeCounter4) As CTypeCounter4

            If dest Is Nothing Then
                dest = New CTypeCounter4
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter5, ByRef dest As CSizeCounter4) As CSizeCounter4

            If dest Is Nothing Then
                dest = New CSizeCounter4
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
