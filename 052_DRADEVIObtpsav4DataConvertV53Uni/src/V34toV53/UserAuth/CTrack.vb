' Converts V34 user-auth track records and their usage counters into V53 objects. CreateCollection
' builds a new V53 collection with one freshly converted item per source item. MoveCollection
' instead writes source items into existing destination entries flagged Appended or Modified,
' pairing them by order from a start index. Both go through ConvertItem, which rebuilds the track
' setting with ConvertTrackSetting and the five counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and sets the edit flag through CCommon.GetEditFlag. All methods are Shared
' and keep no state between calls.
Namespace V34toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Source order is kept, so the n-th source item becomes the n-th destination item, and an
        ''' empty source gives an empty collection. ConvertItem is given Nothing as its target, so
        ''' every entry is a new object, and a Nothing source item is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            destList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection()

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo

            For Each item In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Fills existing destList entries instead of adding new ones: the collection reference is
        ''' not reassigned, and only its items are overwritten in place. Returns how many entries
        ''' were filled. The result is 0 when the start index is past the end or when no entry from
        ''' there on is flagged Appended or Modified.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            Dim intNewItemCount As Integer
            Dim intCurrentIndex As Integer
            Dim aryInsertIndex As Integer() = Nothing
            Dim itemSource As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo

            intNewItemCount = 0
            intCurrentIndex = 0

            With destList
                ' Nothing is scanned or moved unless intStartIndex is at most the last index of
                ' destList.
                If intStartIndex < .Count Then
                    '配列の中に挿入するものがあれば、挿入するアイテムのindexを保持
                    For intIndex = intStartIndex To .Count - 1
                        ' Only the V53 flags Appended and Modified mark a slot to receive data, so
                        ' aryInsertIndex holds the chosen slot indices in ascending order.
                        Select Case .Item(intIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the indices already recorded while growing
                                ' the array to intNewItemCount + 1 elements.
                                ReDim Preserve aryInsertIndex(intNewItemCount)
                                aryInsertIndex(intNewItemCount) = intIndex
                                intNewItemCount += 1
                        End Select
                    Next

                    If intNewItemCount > 0 Then
                        For Each itemSource In sourceList
                            Select Case itemSource.EditFlag
                                ' Source entries flagged eAdd, eNone or eUpdate each take the next
                                ' free slot in order. Entries with any other flag are skipped and
                                ' use no slot. Once every slot is filled, the loop stops and
                                ' the remaining entries are not moved.
                                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: intStartIndex is 1 and the destination flags are
                                    ' Registered, Appended, Modified, Appended, so the slots are
                                    ' 1, 2 and 3. With source flags Appended, Deleted, Registered,
                                    ' Modified, Appended, source items 0, 2 and 3 go to those
                                    ' slots. Item 4 then reaches this check with intCurrentIndex
                                    ' 3, the loop ends, and 3 is returned.
                                    If intCurrentIndex >= intNewItemCount Then Exit For
                                    ' ConvertItem rewrites the slot in place and also sets its
                                    ' EditFlag from the source item, so afterwards the slot no
                                    ' longer carries the flag it was chosen by.
                                    ConvertItem(itemSource, .Item(aryInsertIndex(intCurrentIndex)))
                                    intCurrentIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCurrentIndex
        End Function

        ''' <summary>
        ''' For a Nothing source, returns Nothing and leaves dest untouched. Otherwise fills dest,
        ''' or a new object when dest is Nothing, and returns that same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim destTmp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim destTrackCounter As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
            Dim index As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo()
            End If

            destTmp = dest
            With destTmp
                ' Nothing is passed as the target, so TrackSetting is always replaced by a new
                ' object and nothing on an existing dest's old TrackSetting is kept.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source counter, dest keeps whatever TrackCounter it already had. With
                ' one, a new counter object replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    destTrackCounter = .TrackCounter

                    With destTrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounterList
                        index = 0
                        ' Each counter list is rebuilt as a new collection holding one converted
                        ' entry per source entry, in the same order; an empty source list leaves
                        ' an empty collection.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next


                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With

                    destTrackCounter = Nothing
                End If

                ' The flag is set from CCommon.GetEditFlag applied to the source's V34 flag, not
                ' left as dest had it.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V34toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Clearing the local alias does not affect dest, which still refers to the filled
            ' object that is returned.
            destTmp = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing a new CTrackSetting is created and the caller's
        ''' variable is set to it. The method writes into the sub-objects that dest's TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit, CopyCustomPattern and
        ''' ScanCustomPattern properties already return. It never creates them, so they must already
        ''' exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim destTmp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim destTotalPrint As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTotalPrint
            Dim destBwPrint As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CBwPrint
            Dim destColorPrint As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CColorPrint
            Dim destColorSend As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackColorSend
            Dim destBoxLimit As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackBoxLimit
            Dim destLimit As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim destCopyCustomPattern As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCustomPattern
            Dim destScanCustomPattern As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCustomPattern


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
            End If

            destTmp = dest
            With destTmp
                ' Identity, name and password fields are copied unchanged, including the password
                ' itself.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                '合計枚数制限
                destTotalPrint = .TotalPrint
                ' The limit and on/off pair are copied field by field into dest's existing
                ' objects. BwPrint and ColorPrint also carry IsPrint, which drives the
                ' FunctionLimit values below.
                destTotalPrint.Limit = source.TotalPrint.Limit
                destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                destTotalPrint = Nothing

                'モノクロ印刷可能枚数
                destBwPrint = .BwPrint
                destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                destBwPrint.IsPrint = source.BwPrint.IsPrint
                destBwPrint.Limit = source.BwPrint.Limit
                destBwPrint = Nothing

                'フルカラー印刷可能枚数
                destColorPrint = .ColorPrint
                destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                destColorPrint.IsPrint = source.ColorPrint.IsPrint
                destColorPrint.Limit = source.ColorPrint.Limit
                destColorPrint = Nothing

                'カラー送信許可
                destColorSend = .ColorSend
                destColorSend.IsSend = source.ColorSend.IsSend
                destColorSend = Nothing

                'ボックス作成数制限
                destBoxLimit = .BoxNumberLimit
                destBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                destBoxLimit.Limit = source.BoxNumberLimit.Limit
                destBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn
                destBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue
                destBoxLimit = Nothing

                destLimit = .FunctionLimit
                'コピー
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    destLimit.EnableCopy2 = "All"
                    destLimit.EnablePrintSend2 = "All"
                    destLimit.EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    destLimit.EnableCopy2 = "BlackOnly"
                    destLimit.EnablePrintSend2 = "BlackOnly"
                    destLimit.EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    destLimit.EnableCopy2 = "All"
                    destLimit.EnablePrintSend2 = "All"
                    destLimit.EnablePrint2 = "All"
                Else
                    destLimit.EnableCopy2 = "Off"
                    destLimit.EnablePrintSend2 = "Off"
                    destLimit.EnablePrint2 = "Off"
                End If

                ' Fax send and scan follow ColorSend.IsSend alone and never become "Off": True
                ' gives "All" and False gives "BlackOnly".
                If source.ColorSend.IsSend Then
                    destLimit.EnableFaxSend2 = "All"
                    destLimit.EnableScan2 = "All"
                Else
                    destLimit.EnableFaxSend2 = "BlackOnly"
                    destLimit.EnableScan2 = "BlackOnly"
                End If
                destLimit = Nothing

                ' Both custom patterns are switched off for every converted track, and nothing
                ' from the source is read for them.
                destCopyCustomPattern = .CopyCustomPattern
                destCopyCustomPattern.IsEnable = False
                destCopyCustomPattern = Nothing

                destScanCustomPattern = .ScanCustomPattern
                destScanCustomPattern.IsEnable = False
                destScanCustomPattern = Nothing
            End With
            destTmp = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. dest is ByRef and is created when Nothing, which is
        ''' the case for every call made from ConvertItem in this class.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim destTmp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            End If

            destTmp = dest
            With destTmp
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            destTmp = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for size counters: the size code and count are
        ''' copied into dest, which is created when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim destTmp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            End If

            destTmp = dest
            With destTmp
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            destTmp = Nothing

            Return dest
        End Function

    End Class
End Namespace
