' Converts track records (settings plus usage counters) from the V51 user-auth object model into
' the V50 model. CreateCollection builds a fresh V50 collection with one converted entry per V51
' entry, while MoveCollection overwrites selected entries of an existing V50 collection in place.
' Both pass each record through ConvertItem, which hands the settings to ConvertTrackSetting and
' each counter element to ConvertTypeCounter or ConvertSizeCounter. Edit flags and some function
' limits go through helpers from the imported common module, and every converted setting has its
' print and send visibility flags forced on.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV50.Common.CCommon
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DestEnum = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine

Namespace v51toV50.UserAuth
    ''' <summary>
    ''' CTrackクラス変換定義Class
    ''' </summary>
    Public Class CTrack

#Region "Convertトラック情報"
        ''' <summary>
        ''' コレクションを作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>作成したコレクション</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                                                          ByVal oAppOption As CAppOption) As DestUserAuth.CTrackInfoCollection
            Dim destList As New DestUserAuth.CTrackInfoCollection()

            For Each srcItem As SrcUserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V50 track
                ' for each source entry, so the result holds as many entries as the source. A null
                ' source entry makes ConvertItem return Nothing, and that Nothing is added as is.
                destList.Add(ConvertItem(srcItem, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' コレクションを移行する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">処理を開始するインデックス</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>処理した件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DestUserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            ' arrIndex starts as Nothing and grows by one slot for each matching destination
            ' index. It is only read when intActionCount is above zero, so it is never used
            ' unallocated.
            Dim arrIndex() As Integer = Nothing
            Dim intActionCount As Integer = 0
            Dim intCopyCount As Integer = 0

            With destList
                ' Only runs when at least one entry lies from intStartIndex to the end of
                ' destList; otherwise nothing is converted and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Destination entries whose edit flag has the enum value 2 or 4 are
                        ' treated as slots that can receive source data. Their positions are
                        ' recorded in ascending order.
                        Select Case .Item(i).EditFlag
                            Case CType(2, DestEnum.EEditFlag), CType(4, DestEnum.EEditFlag)
                                ' ReDim Preserve resizes the array to intActionCount + 1 elements
                                ' and keeps the earlier values, so arrIndex(k) holds the k-th
                                ' matching position.
                                ReDim Preserve arrIndex(intActionCount)
                                arrIndex(intActionCount) = i
                                intActionCount += 1
                            Case Else
                                '処理なし
                        End Select
                    Next

                    If intActionCount > 0 Then
                        ' Each source entry flagged 0, 1 or 3 takes the next collected slot in
                        ' order; such entries beyond the slots found are not moved. For example,
                        ' destList of 5, start 1, flags 2,0,4,4 at indexes 1
                        ' to 4 give slots 1, 3, 4; source flags 1,2,3 write source entries 0 and 2
                        ' into destination 1 and 3 and return 2.
                        For Each srcItem As SrcUserAuth.CTrackInfo In sourceList
                            ' Source entries with any other edit flag value are skipped and use up
                            ' no slot.
                            Select Case srcItem.EditFlag
                                Case CType(0, SrcEnum.EEditFlag), CType(1, SrcEnum.EEditFlag), CType(3, SrcEnum.EEditFlag)
                                    ' The loop stops once every collected slot is filled. This
                                    ' keeps intCopyCount at or below intActionCount, so arrIndex
                                    ' is never read past its end.
                                    If intCopyCount >= intActionCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' rewrites that list entry in place and its return value is
                                    ' ignored. destList itself is never reassigned, even though it
                                    ' is ByRef.
                                    ConvertItem(srcItem, .Item(arrIndex(intCopyCount)), oAppOption)
                                    intCopyCount += 1

                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten, between 0 and the
            ' number of slots found.
            MoveCollection = intCopyCount
        End Function

        ''' <summary>
        ''' オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, _
                                                     ByVal dest As DestUserAuth.CTrackInfo, _
                                                     ByVal oAppOption As CAppOption _
                                                     ) As DestUserAuth.CTrackInfo
            Dim idxCount As Integer

            ' A null source yields Nothing and leaves dest untouched, so a caller that passed a
            ' destination sees it unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Reusing a supplied dest is what lets MoveCollection update collection entries in
            ' place.
            If dest Is Nothing Then
                dest = New DestUserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed instead of dest's current TrackSetting, so a fresh setting
                ' object always replaces the old one rather than updating it.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption)

                ' When the source has no counter, dest.TrackCounter is left as it was. For a
                ' reused destination, its previous counters therefore survive.
                If Not (source.TrackCounter Is Nothing) Then

                    ' A new counter object is always built, and each of the five lists is
                    ' recreated empty and refilled element by element. No counter entry from a
                    ' reused destination remains.
                    .TrackCounter = New DestParameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        idxCount = 0
                        .TotalCounterList = New DestParameter.CTypeCounterCollection()
                        ' For a source list of three elements, the loop runs over indexes 0 to 2
                        ' and adds three converted counters in the same order. An empty list gives
                        ' Count - 1 = -1, so the body is skipped. Each list must be non-null,
                        ' because Count is read without a check.
                        For idxCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idxCount), Nothing))
                        Next

                        .CopyCounterList = New DestParameter.CTypeCounterCollection()
                        For idxCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idxCount), Nothing))
                        Next

                        .PrintCounterList = New DestParameter.CTypeCounterCollection()
                        For idxCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idxCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection()
                        For idxCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idxCount), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which carries a size code
                        ' instead of a counter type.
                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection()
                        For idxCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idxCount), Nothing))
                        Next
                    End With

                End If

                ' The edit flag is passed through GetEditFlag from the common module rather than
                ' copied directly, unlike the counter-clear flag below.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the same object that was filled: either the caller's dest or the one newly
            ' created.
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' CTrackSetting情報を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, _
                                                             ByRef dest As DestParameter.CTrackSetting, ByVal oAppOption As CAppOption) As DestParameter.CTrackSetting
            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable. ConvertItem passes Nothing, so it always receives a new object.
            If dest Is Nothing Then
                dest = New DestParameter.CTrackSetting()
            End If

            ' Every nested block dereferences both the source and destination sub-objects without
            ' null checks. So source.TotalPrint, BwPrint and the others must be set, and the
            ' matching destination sub-objects must exist once the setting is constructed.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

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
                    ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are each copied on
                    ' their own; neither is derived from the other.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' Only the copy, print and print-send limits go through
                    ' ConvertFunctionLimitV51toV50forPrint together with the application option.
                    ' The scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = ConvertFunctionLimitV51toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = ConvertFunctionLimitV51toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = ConvertFunctionLimitV51toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'V63追加 Start
                'Note:V51側が表示サポートしていないため、対応するV50側も表示サポートしない様にする
                .ColorPrint.IsPrint = True
                ' These forced values overwrite the IsPrint and IsSend values copied earlier in
                ' the BwPrint, ColorPrint and ColorSend blocks. They must stay after those blocks
                ' to take effect.
                .BwPrint.IsPrint = True
                .ColorSend.IsSend = True
                'V63追加 End
            End With

            ConvertTrackSetting = dest
        End Function

        ''' <summary>
        ''' CTypeCounter 情報を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                                            ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
            ' Neither counter converter checks source for null, so the caller must supply a real
            ' element. With dest Nothing, as ConvertItem passes, a new object is created and
            ' written back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DestParameter.CTypeCounter()
            End If

            With dest
                ' Only the counter type and count are carried over to the V50 counter.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ConvertTypeCounter = dest
        End Function

        ''' <summary>
        ''' CSizeCounter 情報を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                                            ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter: create the destination if absent, copy the two
            ' fields, and return the filled object.
            If dest Is Nothing Then
                dest = New DestParameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest
        End Function
#End Region

    End Class
End Namespace
