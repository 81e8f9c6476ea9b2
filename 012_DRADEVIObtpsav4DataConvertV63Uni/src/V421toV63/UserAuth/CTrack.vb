' Converts user-authentication track records from the V421 data objects into their V63
' counterparts. CreateCollection builds a new V63 list by sending every source item through
' ConvertItem. MoveCollection writes source items over existing V63 items that are flagged as
' appended or modified. ConvertItem is the shared path: it rebuilds the track setting through
' ConvertTrackSetting, rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag. IsMonochrome is passed down unchanged and only
' affects ConvertTrackSetting, where it decides the V63 function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421toV63.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no fields, so there is no state between calls and no
    ''' required call order.
    ''' </summary>
    Public Class CTrack

#Region "メソッド"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTrackInfoCollectionを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="IsMonochrome">モノクロかどうかを判断する値です</param>
        ''' <returns>変換済みCTrackInfoインスタンス</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                        ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection

            ' The result is always a new collection in the same order as sourceList. A Nothing
            ' entry in sourceList yields a Nothing entry here, because ConvertItem returns Nothing
            ' for it.
            Dim destList As New DataObjectV63.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V63 item, so each
                ' result is a newly created object.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リストのコピー<br />
        '''     追加、変更されたアイテムをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換先設定値</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <param name="IsMonochrome">モノクロかどうかを判断する値です</param>
        ''' <returns>コピーを行った件数</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                        ByVal IsMonochrome As Boolean) As Integer

            Dim sourceItem As DataObjectV421.Device.UserAuth.CTrackInfo
            Dim destItem As DataObjectV63.Device.UserAuth.CTrackInfo
            Dim index As Integer
            ' intEditItemList holds the destList indices of flagged items in ascending order.
            ' intCurrentIndex counts the copies made and is also the position into that array.
            Dim intEditItemCount As Integer = 0        ' Add or Edit を行った数
            Dim intEditItemList() As Integer = Nothing ' Add or Edit を行った項目一覧
            Dim intCurrentIndex As Integer = 0
            ' 一旦全てのTrackを検索し、
            ' 変更があったものをリスト化
            With destList
                ' When intStartIndex is past the last item, or the list is empty, nothing is
                ' scanned or copied and the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    For index = intStartIndex To .Count - 1
                        ' Only destination items flagged Appended or Modified receive data; items
                        ' with any other flag keep their contents.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per hit with ReDim Preserve. It
                                ' stays Nothing until the first hit, and its length always equals
                                ' intEditItemCount.
                                ReDim Preserve intEditItemList(intEditItemCount)
                                intEditItemList(intEditItemCount) = index
                                intEditItemCount += 1
                            Case Else
                                ' 処理対象外
                        End Select
                    Next
                    ' 全てのTrackのうち、処理すべきものについて処理を行う
                    If intEditItemCount > 0 Then
                        ' Pairing is by position only: the nth source item flagged None, Add or
                        ' Edit overwrites the nth destination item collected above. Both lists
                        ' must keep the same order; such items beyond the collected ones are not
                        ' copied.
                        For Each sourceItem In sourceList
                            ' The flags tested here come from the V421 enum, not the V63 enum used
                            ' in the scan above. Source items with other flags are skipped and use
                            ' up no destination slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected destination slot has been filled.
                                    ' Example: destList has 5 items, intStartIndex is 2, and items
                                    ' 2 and 4 are Modified and Appended, so intEditItemList is {2,
                                    ' 4}. The first eligible source item fills destList(2), the
                                    ' second fills destList(4), and the third reaches this exit,
                                    ' so the function returns 2.
                                    If intCurrentIndex >= intEditItemCount Then Exit For
                                    ' 対象のアイテムをコピーする
                                    ConvertItem(sourceItem, destList(intEditItemList(intCurrentIndex)), IsMonochrome)
                                    intCurrentIndex += 1
                                Case Else
                                    ' 処理対象外
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of copies made. This is less than intEditItemCount when
            ' sourceList runs out of eligible items first, and the remaining flagged destination
            ' items are left unchanged.
            Return intCurrentIndex
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     アイテムをコピーする
        ''' </summary>
        ''' <param name="source">変換元設定値</param>
        ''' <param name="dest">変換先設定値</param>
        ''' <param name="IsMonochrome">モノクロかどうかを判断する値です</param>
        ''' <returns>変換後の設定値</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            ' A supplied dest is updated in place and the same object is returned. This is how
            ' MoveCollection overwrites list entries without reassigning them.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CTrackInfo
            Dim conSub As DataObjectV63.Device.UserAuth.CTrackInfo
            With dest
                ' conSub is only another reference to dest, so setting TrackSetting through it
                ' changes dest.
                conSub = dest
                ' TrackSetting is always replaced with a new object built from the source, so any
                ' TrackSetting already on dest is discarded rather than merged.
                conSub.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without a source TrackCounter, dest's TrackCounter is not touched. A supplied
                ' dest keeps its old counter, and a new dest keeps whatever its constructor gives
                ' it.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' Total Counter
                        Dim totalIndex As Integer
                        totalIndex = 0
                        ' Each of the five counter lists is rebuilt from empty and filled in
                        ' source order, one converted element per source element. The source lists
                        ' must not be Nothing, since their Count is read directly.
                        .TotalCounterList = New CTypeCounterCollection
                        For totalIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(totalIndex), Nothing))
                        Next
                        ' CopyCounter
                        Dim CopyIndex As Integer
                        CopyIndex = 0
                        .CopyCounterList = New CTypeCounterCollection
                        For CopyIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(CopyIndex), Nothing))
                        Next
                        ' PrintCounter
                        Dim PrintIndex As Integer
                        PrintIndex = 0
                        .PrintCounterList = New CTypeCounterCollection
                        For PrintIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(PrintIndex), Nothing))
                        Next
                        ' ScanCounterList
                        Dim ScanIndex As Integer
                        ScanIndex = 0
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For ScanIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ScanIndex), Nothing))
                        Next
                        ' TotalSizeCount
                        Dim SizeIndex As Integer
                        SizeIndex = 0
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For SizeIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(SizeIndex), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is taken from the source through CCommon.GetEditFlag. After
                ' MoveCollection, a destination item's flag therefore reflects the source item
                ' rather than the flag that selected it.
                .EditFlag = UnityToUnity.V421toV63.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Returns the same object that was passed in as dest, or the new one created above.
            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     TrackSettingをコピーする
        ''' </summary>
        ''' <param name="source">変換元設定値</param>
        ''' <param name="dest">変換先設定値</param>
        ''' <param name="IsMonochrome">モノクロかどうかを判断する値です</param>
        ''' <returns>変換後の設定値</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller's variable also receives the new object. ConvertItem
            ' passes Nothing, so a new setting is always created there. The source and its nested
            ' parts (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit) are read without
            ' checks and must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested objects on dest are assigned into, not created, so they must already
                ' exist on a new CTrackSetting.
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
                ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they stand,
                ' with no conversion between them.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' V40で追加のFunctionLimit設定
                With .FunctionLimit
                    ' カラー、白黒プリントの設定とモノクロかどうかによって初期化処理を変更する
                    If IsMonochrome = False Then
                        ' On a color device, copy, scan and print follow the two print
                        ' permissions. If color printing is allowed the value is "All", whatever
                        ' the black-and-white setting; black-and-white alone gives "BlackOnly";
                        ' neither gives "Off". Example: ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True set all three to "BlackOnly".
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                            ' Gives the same result as the first branch: color printing alone
                            ' still yields "All".
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            ' "Off" is produced only here, on a color device with both print
                            ' permissions off; the monochrome branch never produces it.
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' ファクス、プリントセンドはカラーセンドから設定
                        If source.ColorSend.IsSend Then
                            ' Fax send and print send never become "Off". They are "All" when
                            ' color sending was allowed and "BlackOnly" otherwise.
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' モノクロ環境の場合は、コピー、プリント、プリントセンドは「All」
                        .EnableCopy2 = "All"
                        ' On a monochrome device the source print permissions are ignored
                        ' entirely.
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        ' モノクロ環境の場合は、ファクス、スキャンはカラーセンドから設定
                        If source.ColorSend.IsSend Then
                            ' Here scan, not print send, follows the color-send setting. Example:
                            ' IsMonochrome True with ColorSend.IsSend False gives Copy, Print and
                            ' PrintSend "All", but FaxSend and Scan "BlackOnly".
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If
                End With

                ' The custom copy and scan patterns take nothing from the source and are always
                ' disabled.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            ' Returns the filled dest, which is the same object the ByRef parameter now refers to.
            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTypeCounterをコピーする
        ''' </summary>
        ''' <param name="source">変換元設定値</param>
        ''' <param name="dest">変換先設定値</param>
        ''' <returns>変換後の設定値</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            ' Creates a target when dest is Nothing, which is what every caller in this class
            ' passes. The source is read without a check and must not be Nothing, so a Nothing
            ' element in a counter list fails here.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            With dest
                ' Only the counter type and count are carried over, copied unchanged.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CSizeCounterをコピーする
        ''' </summary>
        ''' <param name="source">変換元設定値</param>
        ''' <param name="dest">変換先設定値</param>
        ''' <returns>変換後の設定値</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter: a Nothing dest gets a new object,
            ' and the source must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            With dest
                ' The size code and count are copied as they are; no mapping between the two
                ' versions' size codes is applied here.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
