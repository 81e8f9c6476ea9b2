' Converts V71 account track records into V67 ones, either as a new collection or by writing into
' chosen slots of an existing V67 collection. CreateCollection and MoveCollection both call
' ConvertItem for each record. ConvertItem builds a new track setting with ConvertTrackSetting,
' rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag through CCommon.GetEditFlag. IsMonochrome and the app option's colour setting matter only
' in ConvertTrackSetting, where they can lower an "All" copy or print permission to "BlackOnly".
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V71toV67.UserAuth

    ''' <summary>
    ''' Converts user authentication track records from the V71 layout to the V67 layout, covering
    ''' settings, function permissions and usage counters.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList">コピー元（V71）</param>
        ''' <returns>コピー先（V67）</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As CTrackInfoCollection

            ' Records are converted one by one in source order, each into a new V67 object because
            ' Nothing is passed as dest. sourceList must not be Nothing, and an empty list gives
            ' an empty collection.
            Dim itemDest As CTrackInfoCollection
            itemDest = New CTrackInfoCollection()
            For Each itemSource As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source element, and that Nothing is
                ' then passed to Add.
                itemDest.Add(ConvertItem(itemSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return itemDest

        End Function

        ''' <summary>
        ''' V71(コピー元)の差分を、V67(コピー先)に当てます
        ''' </summary>
        ''' <param name="sourceList">V71（コピー元）</param>
        ''' <param name="destList">V67（コピー先）</param>
        ''' <param name="intStartIndex">先頭位置.</param>
        ''' <returns>最後に処理したカウンタ</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim j As Integer
            ' intList collects the destList indexes that may be overwritten and grows by one
            ' element per hit through ReDim Preserve. intListCnt is its length, and j counts the
            ' slots already filled, which is also the return value.
            Dim intList() As Integer = Nothing
            Dim intListCnt As Integer
            intListCnt = 0
            j = 0

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Only slots from intStartIndex onward whose V67 flag is Appended or Deleted are
                ' taken, in ascending order. intStartIndex must not be negative, because a
                ' negative value passes the guard above and is then used as an index.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intList(intListCnt)
                            intList(intListCnt) = i
                            intListCnt = intListCnt + 1
                    End Select
                Next

                If intListCnt > 0 Then
                    ' Source entries flagged None, Update or Delete fill the collected slots in
                    ' order, and Add entries are skipped. Such source entries beyond the
                    ' number of slots are not written.
                    For Each itemSource As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case itemSource.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Example: destList has 5 items and intStartIndex is 1, with flags
                                ' at 1 to 4 of Registered, Appended, Deleted and Appended, so
                                ' intList = {2, 3, 4}. Source flags Registered, Modified, Deleted
                                ' and Registered fill slots 2, 3 and 4. The fourth qualifying item
                                ' finds j = 3, the loop exits, and 3 is returned.
                                If j >= intListCnt Then Exit For
                                ' The existing V67 object in the slot is updated in place and the
                                ' return value is ignored. Its EditFlag and TrackSetting are
                                ' replaced, but its TrackCounter is kept when the source has none.
                                ConvertItem(itemSource, destList(intList(j)), oAppOption, IsMonochrome)
                                j = j + 1
                        End Select
                    Next

                End If

            End If

            ' The result counts slots written, not source items read, so skipped source entries do
            ' not add to it.
            MoveCollection = j

        End Function

        ''' <summary>
        ''' V71 to V67変換
        ''' </summary>
        ''' <param name="source">コピー元（V71）</param>
        ''' <param name="dest">コピー先（V67）</param>
        ''' <returns>コピー先（V67）</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As CTrackInfo, _
                                            ByVal oAppOption As AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As CTrackInfo

            Dim i As Integer
            Dim itemDest As CTrackInfo
            Dim TrackCounterDest As CTrackCounter

            ' A Nothing source returns Nothing and leaves dest untouched, even when dest was
            ' given.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so a new object made here reaches the caller only through the return
            ' value; a dest that was passed in is filled in place.
            If dest Is Nothing Then dest = New CTrackInfo()

            itemDest = dest

            ' TrackSetting is always rebuilt as a new object from source.TrackSetting, which must
            ' not be Nothing, so a setting already on a reused dest is replaced and not updated.
            itemDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' Without a source counter this block is skipped, and dest keeps whatever TrackCounter
            ' it already had; for a new CTrackInfo that is its constructor's value.
            If Not source.TrackCounter Is Nothing Then
                itemDest.TrackCounter = New CTrackCounter()
                TrackCounterDest = itemDest.TrackCounter
                With TrackCounterDest
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each of the five counter lists is created new and filled in source index
                    ' order with newly converted entries, so the source lists must all be
                    ' non-null; an empty source list yields an empty V67 list.
                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.TotalCounterList(i), _
                                                Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.CopyCounterList(i), _
                                                Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.PrintCounterList(i), _
                                                Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.ScanFaxCounterList(i), _
                                                Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                                source.TrackCounter.TotalSizeCounterList(i), _
                                                Nothing))
                    Next
                End With
                TrackCounterDest = Nothing
            End If

            ' EditFlag is translated through CCommon.GetEditFlag because the V71 and V67 enums are
            ' separate types, while IsExecuteCounterClear is copied directly.
            itemDest.EditFlag = DataConvertV71.UnityToUnity.V71toV67.Common.CCommon.GetEditFlag(source.EditFlag)
            itemDest.IsExecuteCounterClear = source.IsExecuteCounterClear

            itemDest = Nothing

            Return dest

        End Function

        ''' <summary>
        ''' V71 to V67変換　トラック設定
        ''' </summary>
        ''' <param name="source">コピー元（V71）</param>
        ''' <param name="dest">コピー先（V67）</param>
        ''' <returns>コピー先（V67）</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As CTrackSetting, _
                                                    ByVal oAppOption As AppOption.CAppOption, _
                                                    ByVal IsMonochrome As Boolean) As CTrackSetting
            Dim itemDest As CTrackSetting
            Dim TotalPrintDest As CTotalPrint
            Dim BwPrintDest As CBwPrint
            Dim ColorPrintDest As CColorPrint
            Dim ColorSendDest As CTrackColorSend
            Dim BoxNumberDest As CTrackBoxLimit
            Dim FunctionDest As CFunctionLimit

            ' dest is ByRef, so a Nothing caller variable receives the new setting. source and all
            ' its groups must be non-null, and dest's matching groups must already exist, because
            ' the local aliases only write into them.
            If dest Is Nothing Then dest = New CTrackSetting()
            itemDest = dest

            With itemDest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Each local alias points at dest's own group object, so writes through it change
                ' dest directly; clearing the alias afterwards drops only the local reference.
                TotalPrintDest = .TotalPrint
                With TotalPrintDest
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                TotalPrintDest = Nothing

                BwPrintDest = .BwPrint
                With BwPrintDest
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                BwPrintDest = Nothing

                ColorPrintDest = .ColorPrint
                With ColorPrintDest
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ColorPrintDest = Nothing

                ColorSendDest = .ColorSend
                With ColorSendDest
                    .IsSend = source.ColorSend.IsSend
                End With
                ColorSendDest = Nothing

                BoxNumberDest = .BoxNumberLimit
                With BoxNumberDest
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                BoxNumberDest = Nothing

                FunctionDest = .FunctionLimit
                With FunctionDest
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    'モノクロ版の場合、「All」を「BlackOnly」に変換する
                    If Not IsMonochrome OrElse oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device with the colour option off, only an exact "All"
                        ' is lowered to "BlackOnly" for copy, print and print-send. So
                        ' EnablePrint2 "All" becomes "BlackOnly", while "Off" and "BlackOnly" stay
                        ' as they are.
                        If source.FunctionLimit.EnableCopy2 = "All" Then .EnableCopy2 = "BlackOnly" Else .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        If source.FunctionLimit.EnablePrint2 = "All" Then .EnablePrint2 = "BlackOnly" Else .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then .EnablePrintSend2 = "BlackOnly" Else .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax send are never lowered, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                FunctionDest = Nothing
            End With
            itemDest = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' V71 to V67変換　機能別カウンタ
        ''' </summary>
        ''' <param name="source">コピー元（V71）</param>
        ''' <param name="dest">コピー先（V67）</param>
        ''' <returns>コピー先（V67）</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As CTypeCounter) As CTypeCounter
            Dim itemDest As CTypeCounter

            ' Copies CounterType and Count into dest, creating dest when it is Nothing. The ByRef
            ' dest also receives the new object, but ConvertItem passes a literal Nothing and so
            ' always gets a new counter.
            If dest Is Nothing Then dest = New CTypeCounter()
            itemDest = dest

            With itemDest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            itemDest = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' V71 to V67変換  用紙別カウンタ
        ''' </summary>
        ''' <param name="source">コピー元（V71）</param>
        ''' <param name="dest">コピー先（V67）</param>
        ''' <returns>コピー先（V67）</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As CSizeCounter) As CSizeCounter
            Dim itemDest As CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter: SizeCode and Count are copied, and
            ' source must not be Nothing.
            If dest Is Nothing Then dest = New CSizeCounter()
            itemDest = dest

            With itemDest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            itemDest = Nothing

            Return dest
        End Function

    End Class

End Namespace
