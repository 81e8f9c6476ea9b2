' Converts user-authentication track data from the V61 object model into the V422 one.
' CreateCollection builds a fresh V422 collection. MoveCollection instead writes converted V61
' entries into existing V422 entries that are flagged Appended or Modified, reusing those objects
' in place. Both go through ConvertItem, which hands the settings to ConvertTrackSetting and each
' counter element to ConvertTypeCounter or ConvertSizeCounter. All members are Shared and keep no
' state between calls.
Namespace V61toV422.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Every source entry gets a newly created V422 item, in the same order. A Nothing entry
        ''' yields a Nothing entry in the result, because ConvertItem returns Nothing for it. An
        ''' empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source entries were written into destList. Existing destination objects
        ''' are updated in place through ConvertItem, so no entries are added or removed, and
        ''' destList itself is not reassigned despite being ByRef. Example with intStartIndex 0: the
        ''' destination flags are Appended, then another flag, then Modified, and the source holds
        ''' three qualifying entries. Slots 0 and 2 receive the first two entries, the third is not
        ''' written, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            Dim intNewItemCount As Integer = 0
            ' Holds the destList indices of the writable slots in ascending order. It stays
            ' Nothing until the first such slot is found.
            Dim aryNewItemIndex As Integer() = Nothing
            Dim intNewItemIndex As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1 Step 1
                        ' Appended and Modified have empty bodies, so they fall through to the
                        ' code after End Select. Every other flag skips the index.
                        Select Case .Item(intIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one for each matching slot and keeps the earlier
                        ' indices, so intNewItemCount always equals its length.
                        ReDim Preserve aryNewItemIndex(intNewItemCount)
                        aryNewItemIndex(intNewItemCount) = intIndex
                        intNewItemCount += 1
                    Next

                    ' With no writable slots the source is never read and 0 is returned.
                    If intNewItemCount > 0 Then
                        Dim item As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo

                        ' Source entries flagged Origin, Add or Update are paired by position with
                        ' the collected slots. The first such entry goes to the first slot, and so
                        ' on. Once the slots run out, the remaining entries are left out.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Entries with any other flag are passed over without using up
                                    ' a slot.
                                    If intNewItemIndex >= intNewItemCount Then Exit For
                                    ConvertItem(item, .Item(aryNewItemIndex(intNewItemIndex)))
                                    intNewItemIndex += 1
                            End Select
                        Next
                    End If

                End If
            End With

            Return intNewItemIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns it. TrackSetting is always replaced by a newly built object.
        ''' TrackCounter is replaced only when the source has one, so a reused dest keeps its
        ''' previous counter when source.TrackCounter is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo
            Dim intIndex As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo()
            End If

            With dest
                'Track設定パラメータを設定
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                'Trackカウンタパラメータを設定
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object and new lists are built each time. The five counter
                    ' lists therefore mirror the source element for element rather than being
                    ' merged into what dest held.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intIndex = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next intIndex

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next intIndex

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next intIndex

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next intIndex

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next intIndex

                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned
                ' directly, since the V61 and V422 EEditFlag enumerations are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef: when it is Nothing, a new setting is created and also assigned back to
        ''' the caller's variable. The nested objects of dest, such as TotalPrint and BwPrint, are
        ''' written into rather than replaced.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID                       'TrackID
                .TrackType = source.TrackType                   'Track種別
                .TrackName = source.TrackName                   'Trackの名前
                .TrackInfo = source.TrackInfo                   'Track情報
                .EnableTrackPassword = source.EnableTrackPassword '認証パスワードの有無
                .TrackPassword = source.TrackPassword           '認証パスワード
                .AccountStop = source.AccountStop               'カウンタ停止

                '------------------------------------------------------------------------
                'Print
                '------------------------------------------------------------------------
                With .TotalPrint                                'カラー/白黒印刷枚数制限
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint                                   '白黒印刷枚数制限
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint                                'カラー印刷枚数制限
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend                                 'カラー送信枚数制限
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit                            'BOX枚数制限
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' This block runs after the direct copies and overwrites BwPrint.IsPrint,
                ' ColorPrint.IsPrint and ColorSend.IsSend, so those copied source values never
                ' reach the result. "All" in any of the three copy or print fields wins over
                ' "BlackOnly". For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All"
                ' sets both colour and black-and-white printing to True. The comparisons are
                ' case-sensitive, and a Nothing field simply fails to match.
                With source.FunctionLimit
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

                    ' Only "All" enables colour sending. "BlackOnly" or any other value in the fax
                    ' or scan field turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. As in ConvertSizeCounter, a Nothing dest is replaced
        ''' by a new object, which is also passed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
