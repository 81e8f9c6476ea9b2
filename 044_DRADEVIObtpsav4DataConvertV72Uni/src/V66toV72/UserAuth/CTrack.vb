' Converts V66 user-authentication track data (settings plus usage counters) into V72 data
' objects. CreateCollection builds a fresh V72 collection with one converted item per source item.
' MoveCollection instead writes converted items into existing destination slots whose edit flag
' marks them as reusable. Both pass each item through ConvertItem, which rebuilds the track
' setting through ConvertTrackSetting and each counter list through ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down this chain unchanged and only alters
' the copy, print and print-send limits in ConvertTrackSetting; no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66toV72.Common

Namespace V66toV72.UserAuth
    ''' <summary>
    ''' A stateless converter: every member is Shared and works only on the objects passed in.
    ''' </summary>
    Public Class CTrack
#Region "Function"
        ''' <summary>
        ''' [解説] CTrackInfoObjectの全メンバーをnewし、返却します。
        ''' [機能]
        ''' [備考]
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            ' Each call returns a new collection. Items are added in source order, so a source in
            ' TrackID order gives a destination in the same order, and an empty source gives an
            ' empty collection.
            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each newA As CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V72 item for every
                ' source entry.
                destList.Add(ConvertItem(newA, Nothing, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' [解説] オブジェクトのコピーを行う
        ''' [機能] 編集対象のCTrackInfoをDestTrackListに移動する。
        '''        その際にTrackIdの昇順にDestTrackListに移動する事で
        '''        CTrackInfoCollection「Add」判定をできるだけ回避する。
        '''        ※ CTrackInfoCollectionには２種類のAddがある。
        '''       　　・既存TrackId 編集移動
        '''       　　・新規TrackId 追加
        '''        このうち新規TrackId追加に関してはCTrackInfoCollectionをnewする
        '''        タイミングと追加順が同じであれば遷移しない。
        ''' [備考]　sourceListは必ずTrackID順になっている想定
        ''' </summary>
        ''' <param name="sourceList">コピー元クラス 必ずTrackID順になっている
        ''' </param>
        ''' <param name="destList">コピー先クラス</param>
        ''' <param name="intStartIndex">destList移動開始位置</param>
        ''' <returns>移動した個数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                              ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            '【移動可能なdestListのIndexを求める】
            Dim intCount As Integer = 0
            ' Counts the source items written into slots, and also serves as the position in
            ' aryDestIndex of the next free slot.
            Dim intRetCount As Integer = 0
            '移動可能なdestListのIndex
            Dim aryDestIndex() As Integer = Nothing
            ' This is only a local alias. destList itself is never reassigned, so the caller's
            ' reference stays the same even though it is passed ByRef.
            Dim wkDL As DataObjectV72.Device.UserAuth.CTrackInfoCollection = destList

            '移動可能なdestListのIndexをaryDestIndexに格納する
            If intStartIndex < wkDL.Count Then
                ' Example: with Count 5 and intStartIndex 2, only positions 2, 3 and 4 are
                ' examined, so entries before the start index are never overwritten.
                For intCnt As Integer = intStartIndex To wkDL.Count - 1
                    ' Only Deleted or Registered entries count as reusable slots; entries with any
                    ' other flag keep their content.
                    Select Case wkDL(intCnt).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one for each match, so it ends up holding the
                            ' reusable positions in ascending index order. If nothing matches it
                            ' stays Nothing, which is why the intCount check below is needed
                            ' before the array is read.
                            ReDim Preserve aryDestIndex(intCount)
                            aryDestIndex(intCount) = intCnt
                            intCount += 1
                    End Select
                Next

                '【移動する】
                If intCount > 0 Then
                    ' Source items with any other flag, such as Deleted, are skipped and use up no
                    ' slot.
                    For Each newA As CTrackInfo In sourceList
                        Select Case newA.EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Each Add, Update or Readonly source item fills the next reusable
                                ' slot in order; once every reusable slot is filled, the remaining
                                ' items are not moved. The slot's existing object is filled
                                ' in place, so the return value is not needed.
                                If intRetCount >= intCount Then Exit For
                                ConvertItem(newA, wkDL(aryDestIndex(intRetCount)), IsMonochrome)
                                intRetCount += 1
                        End Select
                    Next
                End If

            End If

            ' Clears only the local alias; the items converted in place remain in destList.
            wkDL = Nothing

            ' The result is zero when intStartIndex is at or past the end of destList, when no
            ' slot is reusable, or when no source item qualifies. Example: 3 reusable slots and 5
            ' qualifying source items return 3.
            Return intRetCount
        End Function

#Region "Convert"

        ''' <summary>
        ''' [解説]
        ''' [機能]
        ''' [備考]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

            ' A missing source gives Nothing rather than an empty item, and dest is left
            ' untouched.
            If source Is Nothing Then Return Nothing
            ' When a dest is supplied, as MoveCollection does, its existing object is overwritten
            ' field by field and the same reference is returned.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo


            With dest
                ' Nothing is passed here, so the setting is always a new object even when dest
                ' already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' Without a source counter, dest keeps whatever TrackCounter it already held.
                If Not source.TrackCounter Is Nothing Then
                    ' The counter is replaced rather than merged, so a reused slot loses its old
                    ' counter lists.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intIdx As Integer = 0

                        ' Each of the five counter lists is rebuilt from empty and filled in
                        ' source order, with one converted entry per source entry.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIdx), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIdx), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIdx), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIdx), Nothing))
                        Next

                        ' V32で追加
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIdx), Nothing))
                        Next
                    End With
                End If ' If Not source.TrackCounter Is Nothing Then

                ' The V66 edit flag is mapped to its V72 equivalent by CCommon.GetEditFlag rather
                ' than assigned directly across versions.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' When a dest was supplied, this is that same object.
            Return dest
        End Function

        ''' <summary>
        ''' [解説]
        ''' [機能]
        ''' [備考]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' source is read without a Nothing check, so callers must supply a setting.
            ' ConvertItem passes source.TrackSetting through directly.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested groups are written into the sub-objects that dest already holds
                ' rather than replaced, so those sub-objects must exist on dest.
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

                ' Both pairs of box-limit members, IsLimitOn/Limit and LimitOn/LimitValue, are
                ' copied separately.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput 'V64

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' On color devices the three values are copied unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a black-only restriction becomes "All", and any
                        ' other value is copied. Example: EnableCopy2 "BlackOnly" with
                        ' IsMonochrome True becomes "All"; with False it stays "BlackOnly".
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied unchanged whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' [解説]
        ''' [機能]
        ''' [備考]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' The new object is also assigned to the ByRef dest, so a caller passing a variable
            ' gets it back both through that argument and as the return value.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest


        End Function

        ''' <summary>
        ''' [解説]
        ''' [機能]
        ''' [備考]
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter: it copies the size code and its
            ' count into a new or supplied V72 counter.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest


        End Function


#End Region
#End Region

    End Class


End Namespace
