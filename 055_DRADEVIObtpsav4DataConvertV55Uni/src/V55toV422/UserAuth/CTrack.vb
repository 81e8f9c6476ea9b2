' Converts user-auth track records from the V55 data objects into the V422 data objects, either
' building new objects or overwriting existing ones in place. CreateCollection converts every
' source item into a fresh destination list, while MoveCollection writes edited source items into
' the Modified/Appended entries of an existing destination list. Both go through ConvertItem,
' which hands the setting block to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DO55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports DO422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V55toV422.UserAuth

    ' 060122 for v4.2.1
    Public Class CTrack
        ''' <summary>
        ''' 集約オブジェクトのコピー作成
        ''' </summary>
        ''' <param name="sourceList">集約オブジェクト</param>
        ''' <returns>集約オブジェクトのコピー</returns>
        ''' <remarks>[sync] 061113 v2.0.3</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DO55.Device.UserAuth.CTrackInfoCollection) As DO422.Device.UserAuth.CTrackInfoCollection

            ' The result keeps the source order one to one, and an empty source gives an empty
            ' list.
            Dim destList As New DO422.Device.UserAuth.CTrackInfoCollection

            Dim source As DO55.Device.UserAuth.CTrackInfo
            For Each source In sourceList
                ' Passing Nothing makes ConvertItem allocate a new destination item. A Nothing
                ' source item makes ConvertItem return Nothing, and that Nothing is what gets
                ' passed to Add.
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 集約オブジェクトのコピー（EditFlag Update/Append のみ）
        ''' </summary>
        ''' <param name="sourceList">集約オブジェクト</param>
        ''' <param name="destList">集約オブジェクトのコピー</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns>コピー数</returns>
        ''' <remarks>[sync] 070321 v2.2.1</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DO55.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DO422.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim iDstIdx As Integer
            Dim iDstUpdateCnt As Integer = 0
            Dim iCopyCnt As Integer = 0

            ' Holds the destination indexes, from intStartIndex on, whose EditFlag is Modified or
            ' Appended. It grows by one element per hit and stays Nothing when there is no hit,
            ' which is why it is read only when iDstUpdateCnt is above zero.
            Dim aryUpdateIndex() As Integer = Nothing
            With destList
                ' Returns 0 and leaves destList untouched when intStartIndex is past its
                ' last index.
                If intStartIndex <= destList.Count - 1 Then

                    '----------------------------------------------------------------------
                    ' 更新対象がある場合、その添字を配列に格納
                    '----------------------------------------------------------------------
                    For iDstIdx = intStartIndex To destList.Count - 1
                        ' The Modified and Appended cases have empty bodies, so they leave the
                        ' Select and fall through to the recording code, while every other flag
                        ' skips the index. Example: with intStartIndex 1 and destination flags
                        ' [Modified, Modified, None, Appended], the array becomes {1, 3}, because
                        ' index 0 is before the start.
                        Select Case destList(iDstIdx).EditFlag
                            Case DO422.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DO422.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve aryUpdateIndex(iDstUpdateCnt)
                        aryUpdateIndex(iDstUpdateCnt) = iDstIdx
                        iDstUpdateCnt += 1
                    Next

                    ' With no slots found, the source list is never walked and the function
                    ' returns 0.
                    If iDstUpdateCnt > 0 Then
                        Dim source As DO55.Device.UserAuth.CTrackInfo
                        For Each source In sourceList
                            ' Source items with any other flag are passed over and use up no slot.
                            Select Case source.EditFlag
                                Case DO55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DO55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DO55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Edited source items fill the collected slots strictly in
                                    ' order, whatever their position in either list. A source
                                    ' Delete also uses up a slot, while a destination Delete is
                                    ' never a slot. Edited source items beyond the slots are left
                                    ' out.
                                    If iCopyCnt >= iDstUpdateCnt Then Exit For
                                    ' The converted data is written into the existing destination
                                    ' object, so the return value is not needed. Example: with
                                    ' slots {1, 3} and source flags [Appended, None, Deleted,
                                    ' Modified], source 0 goes into dest 1 and source 2 into dest
                                    ' 3. Source 3 is dropped, and 2 is returned.
                                    ConvertItem(source, destList(aryUpdateIndex(iCopyCnt)))
                                    iCopyCnt += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' The count lies between 0 and the number of collected slots.
            Return iCopyCnt
        End Function

        ''' <summary>
        ''' 1ページコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>コピー後オブジェクト</returns>
        ''' <remarks>[sync] 061113 v2.0.3</remarks>
        Public Shared Function ConvertItem(ByVal source As DO55.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DO422.Device.UserAuth.CTrackInfo) As DO422.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing, and no destination object is created or changed.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is given, its fields are overwritten in place. MoveCollection depends on
            ' this to update entries of an existing list.
            If dest Is Nothing Then
                dest = New DO422.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer

            With dest
                ' A new setting object is always built here, so an existing dest never keeps its
                ' old setting. source.TrackSetting must not be Nothing, because
                ' ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left as it was. That is the
                ' constructor default for a new item, or the previous counter for an item that is
                ' being reused.
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object and new lists are built, so counters from a reused dest
                    ' never mix with the converted ones.
                    .TrackCounter = New DO422.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        .TotalCounterList = New V422.Device.UserAuth.Parameter.CTypeCounterCollection
                        i = 0
                        ' The loop runs once per source element in index order, converting each
                        ' into a new object. An empty source list leaves the new list empty.
                        While i <= source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList( _
                                                                      i), Nothing))
                            i = i + 1
                        End While
                        .CopyCounterList = New V422.Device.UserAuth.Parameter.CTypeCounterCollection
                        i = 0
                        While i <= source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), _
                                                                    Nothing))
                            i = i + 1
                        End While
                        .PrintCounterList = New V422.Device.UserAuth.Parameter.CTypeCounterCollection
                        i = 0
                        While i <= source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), _
                                                                     Nothing))
                            i = i + 1
                        End While
                        .ScanFaxCounterList = New V422.Device.UserAuth.Parameter.CTypeCounterCollection
                        i = 0
                        While i <= source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList( _
                                                                        i), Nothing))
                            i = i + 1
                        End While
                        ' Size counters use ConvertSizeCounter rather than ConvertTypeCounter,
                        ' because they carry a size code instead of a counter type.
                        .TotalSizeCounterList = New V422.Device.UserAuth.Parameter.CSizeCounterCollection
                        i = 0
                        While i <= source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList( _
                                                                          i), Nothing))
                            i = i + 1
                        End While
                    End With
                End If

                ' The two versions have separate edit-flag enums, so the value is mapped through
                ' the shared helper instead of being assigned directly.
                .EditFlag = DataConvertV55.UnityToUnity.V55toV422.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 1ページコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>コピー後オブジェクト</returns>
        ''' <remarks>[sync] 061113 v2.0.3</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DO55.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As V422.Device.UserAuth.Parameter.CTrackSetting) As V422.Device.UserAuth.Parameter.CTrackSetting


            '--------------------------------------------------------------
            'トラックセッティングの初期化
            '--------------------------------------------------------------
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object also replaces the caller's variable.
                ' ConvertItem passes a literal Nothing, so there it only comes back through the
                ' return value.
                dest = New DO422.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects
                ' of dest are written into directly, so they must already exist on the destination
                ' object.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' IsPrint copied here for BwPrint and ColorPrint is later replaced by the
                ' FunctionLimit rules below, so only the limit fields survive from these blocks.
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

                ' This copied value is likewise replaced below by the FunctionLimit scan and fax
                ' settings.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' The three print-related strings are checked for "All" first, so any single "All"
                ' wins over a "BlackOnly". Example: EnableCopy2 "BlackOnly" with EnablePrint2
                ' "All" sets both IsPrint flags True. Calling Equals on the literal means a
                ' Nothing string simply fails to match, so all three being Nothing or any other
                ' text turns both flags False.
                With source.FunctionLimit

                    '変換されてきたColorPrintデータがAll、BlackOnlyの場合
                    If "All".Equals(.EnableCopy2) OrElse _
                        "All".Equals(.EnablePrintSend2) OrElse _
                        "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                        "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                        "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True

                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    '変換されてきたColorSendデータがAllの場合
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

        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>コピー後オブジェクト</returns>
        ''' <remarks>[sync] 061113 v2.0.3</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DO55.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V422.Device.UserAuth.Parameter.CTypeCounter) As V422.Device.UserAuth.Parameter.CTypeCounter


            'タイプカウンターの初期化
            If dest Is Nothing Then
                ' Only the counter type and the count are carried over, into a new object when
                ' dest is Nothing, and the ByRef dest reaches the caller.
                dest = New DO422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <remarks>[sync] 061113 v2.0.3</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DO55.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V422.Device.UserAuth.Parameter.CSizeCounter) As V422.Device.UserAuth.Parameter.CSizeCounter


            'サイズカウンターの初期化
            If dest Is Nothing Then
                ' The size code and count are copied the same way as in ConvertTypeCounter,
                ' creating a new object only when dest is Nothing.
                dest = New V422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
