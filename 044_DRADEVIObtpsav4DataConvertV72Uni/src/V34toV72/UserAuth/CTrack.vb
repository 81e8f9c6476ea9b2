' Converts user-auth track records from the V34 data objects into the V72 data objects, down
' through their settings, counter lists and size counters. ConvertItem is the core: it fills one
' V72 track from one V34 track and calls ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. CreateCollection builds a new V72 collection from a
' whole V34 collection. MoveCollection instead overwrites chosen items already in a V72
' collection, in place. All members are Shared and keep no state between calls.
Imports cETypeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
Imports cSTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
Imports cESizeCounter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
Imports cSSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

Namespace V34toV72.UserAuth
    Public Class CTrack

        ' メソッド名      ： CreateCollection
        '   <INPUT/OUTPUT>  
        '	sourceList		:  [IN]コピー元[CTrackInfoCollection]インスタンス
        ' <RETURN>
        '	CTrackInfoCollection

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            ' Assigning to the function name makes this new collection the return value; items are
            ' appended in sourceList order.
            CreateCollection = New DataObjectV72.Device.UserAuth.CTrackInfoCollection()

            Dim srcItem As DataObjectV34.Device.UserAuth.CTrackInfo

            ' sourceList must not be Nothing, since For Each over Nothing throws a
            ' NullReferenceException.
            For Each srcItem In sourceList
                ' Passing Nothing as dest makes ConvertItem build a fresh V72 track; a Nothing
                ' source item makes ConvertItem return Nothing, which is then passed to Add.
                CreateCollection.Add(ConvertItem(srcItem, Nothing))
            Next
        End Function

        ' メソッド名      ： MoveCollection
        '   <INPUT/OUTPUT>  
        '	sourceList		:  [IN]コピー元[CTrackInfoCollection]インスタンス
        '	destList		:  [In/OUT]コピー先[CTrackInfoCollection]インスタンス
        '	intStartIndex  	:  [IN]追加する開始位置インデックス
        ' <RETURN>
        '	 1件も一覧への追加処理が行われなかったときは0を返す 

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' This stays the result only on the branch that skips the work; the other branch
            ' returns intDestCounter instead.
            MoveCollection = 0

            ' Work happens only when intStartIndex is at most the last index of destList. Otherwise
            ' 0 is returned and destList is left unchanged.
            If intStartIndex >= destList.Count Then
            Else

                ' 修正すべき項目のインデックスを記録しておく配列
                Dim arrDestIndex() As Integer = Nothing
                ' i is both the count of slots recorded so far and the next free position in
                ' arrDestIndex.
                Dim i As Integer = 0
                Dim intCorrectItemCount As Integer = 0

                ' 新規追加および修正されていない項目の追加を行う際に使用するCounter.
                Dim intDestCounter As Integer = 0

                Dim intIndexCounter As Integer = 0

                With destList
                    ' 削除は行われないので無視している。
                    For intIndexCounter = intStartIndex To .Count - 1
                        ' Only Edited or Registered destination items from intStartIndex onward
                        ' become slots to overwrite. For example, with five items, intStartIndex 2
                        ' and flags Edited, another flag, Registered at indexes 2 to 4,
                        ' arrDestIndex becomes {2, 4}.
                        Select Case .Item(intIndexCounter).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edited, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve grows the array by one element while keeping the
                                ' indexes already stored, so slots stay in ascending order.
                                ReDim Preserve arrDestIndex(i)
                                arrDestIndex(i) = intIndexCounter
                                i += 1
                            Case Else
                                ' 処理を行わない
                        End Select
                    Next

                    intCorrectItemCount = i

                    ' With no slots recorded, sourceList is never enumerated and the method
                    ' returns 0.
                    If intCorrectItemCount > 0 Then
                        Dim srcItem As DataObjectV34.Device.UserAuth.CTrackInfo

                        For Each srcItem In sourceList
                            ' 変換してDestに1つずつ追加していく
                            Select Case srcItem.EditFlag
                                ' Each source item marked New, Edited or Original overwrites the
                                ' next recorded slot, in order. Once all intCorrectItemCount
                                ' recorded slots are filled, the remaining source items are not
                                ' moved.
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' コピーする
                                    If intDestCounter >= intCorrectItemCount Then Exit For
                                    ' The destination item is updated in place through its
                                    ' reference, so the returned object is not needed. Continuing
                                    ' the example, source flags Appended, Deleted, Modified,
                                    ' Appended fill slot 2 and then slot 4. The fourth source item
                                    ' hits Exit For, and 2 is returned.
                                    ConvertItem(srcItem, .Item(arrDestIndex(intDestCounter)))
                                    ' The count of items moved so far, which also selects the next
                                    ' slot in arrDestIndex.
                                    intDestCounter += 1
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' 処理を行わない
                            End Select
                        Next
                    End If

                End With

                ' 移動した件数
                Return intDestCounter

            End If

        End Function

        ' メソッド名      ： ConvertItem
        '   <INPUT/OUTPUT>  
        '   source          :  [In]変換元のインスタンス
        '   dest            :  [Out]変換後のインスタンス

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo) As DataObjectV72.Device.UserAuth.CTrackInfo

            ' A Nothing source produces Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a track created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
            End If

            With dest

                ' TrackSetting is always replaced with a new object, even when an existing dest is
                ' being overwritten.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is not touched, so an existing
                ' destination keeps its old counter.
                If source.TrackCounter Is Nothing Then
                Else

                    ' A fresh counter is built each time, so the new lists never share entries
                    ' with the V34 object or an earlier V72 counter.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' TotalCounter
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        ' Each counter list is copied by index in source order. An empty source
                        ' list gives an empty V72 list, and a Nothing source list throws.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' CopyCounter
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PrintCounter
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFaxCounter
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounter
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is translated between the V34 and V72 enumerations by the shared
                ' helper, not copied as a raw value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied last, together with the edit flag, after all settings and counters have
                ' been filled.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the same object that was passed in, or the newly created one.
            Return dest

        End Function

        ' メソッド名      ： ConvertTrackSetting
        '   <INPUT/OUTPUT>  
        '   source          :  [In]変換元のインスタンス
        '   dest            :  [Out]変換後のインスタンス

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' source must not be Nothing, because its members are read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                ' Scalar settings, including the password and its enable flag, are copied
                ' unchanged.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' These nested assignments write into sub-objects that dest already holds; no new
                ' sub-objects are created here.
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

                ' Only IsSend is carried over for color send; it also decides the fax and scan
                ' limits below.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' The two print flags map to one value for copy, print-send and print. Color
                ' allowed gives "All" whatever the black-and-white flag says. Black-and-white
                ' alone gives "BlackOnly", and both denied gives "Off".
                With .FunctionLimit

                    ' V72はColor / Monochromeの設定が画面から設定できない仕様に変更
                    ' 設定値としてはコピー／プリントch．／プリントインI／F／プリントSend＝可or不可で制御
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' V72はColor / Monochromeの設定が画面から設定できない仕様に変更
                    ' 設定値としてはファクス送信／スキャン送信＝可or不可で制御
                    If source.ColorSend.IsSend = True Then
                        ' Color send allowed opens fax send and scan fully.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        ' When color send is denied, fax and scan fall back to "BlackOnly"; this
                        ' mapping never yields "Off".
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                ' Custom patterns have no V34 source and are always disabled in the result.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest

        End Function

        ' メソッド名      ： ConvertTypeCounter
        '   <INPUT/OUTPUT>  
        '   source          :  [In]変換元のインスタンス
        '   dest            :  [Out]変換後のインスタンス

        Public Shared Function ConvertTypeCounter(ByVal source As cETypeCounter, ByRef dest As cSTypeCounter) As cSTypeCounter

            ' dest is ByRef, so a counter created here is also written back to the caller's
            ' variable; the callers in this class pass Nothing.
            If dest Is Nothing Then
                dest = New cSTypeCounter
            End If

            With dest

                ' Counter type and count are copied as they are, with no range check or
                ' translation.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ' メソッド名      ： ConvertSizeCounter
        '   <INPUT/OUTPUT>  
        '   source          :  [In]変換元のインスタンス
        '   dest            :  [Out]変換後のインスタンス

        Public Shared Function ConvertSizeCounter(ByVal source As cESizeCounter, ByRef dest As cSSizeCounter) As cSSizeCounter

            ' Follows the same pattern as ConvertTypeCounter: it creates dest when it is Nothing
            ' and writes it back through ByRef.
            If dest Is Nothing Then
                dest = New cSSizeCounter
            End If

            With dest

                ' The size code and its count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
