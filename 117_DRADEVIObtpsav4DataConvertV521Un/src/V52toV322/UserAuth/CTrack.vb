' Copies user-authentication track records (track setting, usage counters, edit flag and
' counter-clear option) from one CTrackInfo object graph into new or existing objects of the same
' type. CreateCollection builds a new collection of fresh copies, while MoveCollection writes
' source records into reusable slots of an existing destination collection. Both go through
' ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the
' nested parts. The print and send permissions are first copied and then recomputed from
' FunctionLimit string values.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV322.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Each item is converted with a Nothing destination, so every element of the result is a
        ''' newly created object and the source collection is left untouched.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection

            destList = New Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. For example, with destination
        ''' flags [Registered, Deleted, NotRegistered, Modified] and start 0, the slots are [1, 2].
        ''' With source flags [Modified, Deleted, Appended, Registered], source 0 goes into slot 1
        ''' and source 2 into slot 2, the loop stops, and the result is 2.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intListCounter As Integer
            Dim intDestCounter As Integer
            Dim editDestList() As Integer = Nothing
            Dim intEditDestLength, index As Integer

            intEditDestLength = 0
            intDestCounter = 0

            'DestListの編集フラグを参照し、Updateされるインスタンスをリストアップする
            With destList
                ' When the start index is past the last element, no slot is collected and 0 is
                ' returned.
                If intStartIndex <= (.Count - 1) Then
                    For intListCounter = intStartIndex To .Count - 1
                        ' Deleted and NotRegistered have empty bodies, so they drop to the code
                        ' after the Select and are recorded as reusable slots. Every other flag
                        ' skips the entry.
                        Select Case .Item(intListCounter).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                Continue For
                        End Select

                        ' The slot array starts as Nothing and grows by one element per reusable
                        ' entry, keeping the earlier indices in ascending order.
                        ReDim Preserve editDestList(intEditDestLength)
                        editDestList(intEditDestLength) = intListCounter
                        intEditDestLength += 1
                    Next

                    'SourceListの項目を変換してDestListに代入/追加する
                    If intEditDestLength > 0 Then
                        ' Source items whose flag is not Registered, Modified or Appended are
                        ' ignored. Once all slots are used, the loop exits, so surplus source
                        ' items are not written anywhere; the caller can compare the return value
                        ' with the source count.
                        For Each sourceItem As Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     Device.Common.CEnumDefine.EEditFlag.Appended
                                    'Source Data がUpdateもしくはCreate時はdestの定義フィールドのみを変更する
                                    If intDestCounter >= intEditDestLength Then Exit For
                                    ' Passing the existing entry as dest makes ConvertItem refill
                                    ' that same CTrackInfo instance, so the returned reference is
                                    ' not needed.
                                    ConvertItem(sourceItem, .Item(editDestList(intDestCounter)))
                                    intDestCounter = intDestCounter + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intDestCounter
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it. If the source has no TrackCounter, dest keeps whatever
        ''' TrackCounter it already had, which matters when a reused entry is refilled by
        ''' MoveCollection.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
            Dim i As Integer
            Dim tmpTrackCounter As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
            Dim tmpTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed here, so a new CTrackSetting replaces the destination's
                ' setting object instead of being copied into it.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each of the five counter lists is rebuilt as a new collection of
                        ' element-wise copies, so dest shares no counter objects with source. An
                        ' empty source list gives an empty collection.
                        .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If
                ' The edit flag is mapped through GetEditFlag rather than assigned directly, while
                ' IsExecuteCounterClear is copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, that variable also receives
        ''' the new object. Plain fields are assigned directly. The TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend and BoxNumberLimit groups are written into dest's existing sub-objects rather
        ''' than replaced.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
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

                ' The IsPrint values copied above are always overwritten here. Any "All" among
                ' EnableCopy2, EnablePrintSend2 and EnablePrint2 beats any "BlackOnly". For
                ' example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" gives colour and
                ' black-and-white both True. The comparison is case-sensitive, and because the
                ' literal is the receiver, a Nothing value compares as False.
                With source.FunctionLimit
                    If "All".Equals(.EnableCopy2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "All".Equals(.EnablePrintSend2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnablePrintSend2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    'V50スキャンはDB59行6列目から取得
                    If "All".Equals(.EnableFaxSend2) Then
                        dest.ColorSend.IsSend = True
                    ElseIf "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. As with ConvertTrackSetting, a Nothing dest is
        ''' replaced by a new object that is also handed back through the ByRef argument.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it first when Nothing, and returns
        ''' the same instance.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
