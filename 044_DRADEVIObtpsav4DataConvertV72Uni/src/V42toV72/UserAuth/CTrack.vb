' Converts user-authentication track records from the DataObjectV42 model into the DataObjectV72
' model. CreateCollection builds a new V72 collection from every source entry. MoveCollection
' instead overwrites existing destination entries, from a start index on, whose edit flag is
' Appended or Modified. ConvertItem converts one record, handing settings to ConvertTrackSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is
' passed unchanged down to ConvertTrackSetting, where it decides how the print and send
' permissions become V72 function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth

Namespace V42toV72.UserAuth

    ''' <summary>CTrack情報変換処理クラス</summary>
    Public Class CTrack

        ''' <summary>
        ''' CollectionからCollectionを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元の値</param>
        ''' <returns>生成したCollection</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            Dim Col As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each item As CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V72 item,
                ' so Col shares no objects with any existing V72 data; a Nothing entry in
                ' sourceList is added to Col as Nothing.
                Col.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return Col
        End Function

        ''' <summary>
        ''' CollectionにCollection情報を加える
        ''' </summary>
        ''' <param name="sourceList">変換元の値</param>
        ''' <param name="destList">変換先の値</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>処理済みの情報の個数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' An upper bound of -1 declares a zero-length array; it grows by one element for each
            ' reusable destination slot found below.
            Dim dest(-1) As Integer
            ' destIndex counts the collected slots, while wkIndex counts source entries written
            ' into them and becomes the return value, so the result never exceeds destIndex.
            Dim destIndex As Integer = 0
            Dim wkIndex As Integer = 0
            Dim i As Integer
            With destList
                ' Slots are collected only when intStartIndex is at most the last index, so a start
                ' beyond the last entry merges nothing and returns 0.
                If (intStartIndex < .Count) Then
                    For i = intStartIndex To (.Count - 1) Step 1
                        ' Only destination entries flagged Appended or Modified are reused.
                        ' Example: destList has 4 entries, intStartIndex is 1, entries 1 and 3 are
                        ' Modified and entry 2 has another flag, which gives dest = {1, 3} and
                        ' destIndex = 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the indices already stored while adding one
                                ' element, so dest lists the slot positions in ascending order.
                                ReDim Preserve dest(destIndex)
                                dest(destIndex) = i
                                destIndex = destIndex + 1
                            Case Else

                        End Select
                    Next
                End If
                ' With no reusable slot, the merge is skipped and 0 is returned; this also keeps
                ' the loop below from indexing the empty dest array.
                If (destIndex <= 0) Then
                    Return wkIndex
                End If
                'Source内を合成する
                For Each item As CTrackInfo In sourceList
                    ' Source entries flagged Add, Update or NoUse fill the collected slots in
                    ' order: the first such entry goes to dest(0), the next to dest(1), and so on.
                    ' Once every collected slot is filled, the remaining entries are not moved.
                    Select Case item.EditFlag
                        ' Appended, Modified and Registered source entries qualify; entries with
                        ' any other flag are passed over without using up a slot.
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' This check keeps dest(wkIndex) in range. With dest = {1, 3} and
                            ' three qualifying source entries, the first two are written into
                            ' destList items 1 and 3, the loop exits, and 2 is returned.
                            If wkIndex >= destIndex Then Exit For
                            ' Because a non-Nothing destination is passed, ConvertItem overwrites
                            ' that existing V72 object in place, including its EditFlag, and its
                            ' return value is not needed here.
                            ConvertItem(item, .Item(dest(wkIndex)), IsMonochrome)
                            wkIndex += 1
                        Case Else

                    End Select
                Next
            End With

            Return wkIndex
        End Function

        ''' <summary>
        ''' 情報の変換
        ''' </summary>
        ''' <param name="source">変換元の情報</param>
        ''' <param name="dest">変換先にnothingを指定してください</param>
        ''' <returns>変換結果情報</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing at once, and any destination passed in is left
            ' untouched.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' dest is passed ByVal, so an item allocated here reaches the caller only through the
            ' return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as the destination, so TrackSetting is always replaced by a
                ' new object, even when an existing V72 item is being overwritten.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)

                ' When the source has no counter, TrackCounter is left as it was: Nothing on a
                ' fresh item, or the previous counter on a reused one.
                If Not source.TrackCounter Is Nothing Then
                    ' The counter and all five of its lists are rebuilt from scratch, so entries
                    ' from a reused item's old counter never survive the conversion.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'Total/copy/print/scanfax
                        Dim typeCount As Integer = 0

                        ' Each source list is read through Count without a Nothing check, and its
                        ' entries are copied in source order as new V72 objects.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For typeCount = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(typeCount), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For typeCount = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(typeCount), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For typeCount = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(typeCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For typeCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(typeCount), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter instead of
                        ' ConvertTypeCounter, copying SizeCode rather than CounterType.
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For typeCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(typeCount), Nothing))
                        Next
                    End With
                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTrackSettingの変換
        ''' </summary>
        ''' <param name="source">変換元の情報</param>
        ''' <param name="dest">変換先にnothingを指定してください</param>
        ''' <returns>変換結果情報</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so when a new object is created here, the caller's variable is also
            ' set to it.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' source and the nested objects of both source and dest (TotalPrint, BwPrint,
            ' ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit, and the custom patterns) are
            ' read without Nothing checks.
            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                'Print
                With .TotalPrint
                    ' TotalPrint carries only Limit and IsLimitOn; unlike BwPrint and ColorPrint,
                    ' no IsPrint value is copied.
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

                'Send
                .ColorSend.IsSend = source.ColorSend.IsSend

                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' For a colour device, copy, scan and print all take one value: "All" whenever
                    ' ColorPrint.IsPrint is set, otherwise "BlackOnly" if BwPrint.IsPrint is set,
                    ' otherwise "Off". The first and third branches give the same result.
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' On a colour device the send permissions are never "Off";
                        ' ColorSend.IsSend chooses between "All" and "BlackOnly" for both fax send
                        ' and print send.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        ' In monochrome mode ColorPrint.IsPrint is ignored, and the settings are
                        ' grouped differently: BwPrint.IsPrint drives copy, print send and print,
                        ' with "All" or "Off".
                        If source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Scan moves to the ColorSend group in monochrome mode. Example:
                        ' BwPrint.IsPrint False and ColorSend.IsSend True give "Off" for copy,
                        ' print send and print, but "All" for fax send and scan.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If

                End With

                ' Custom copy and scan patterns are always disabled, whatever the destination held
                ' before.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 情報の変換
        ''' </summary>
        ''' <param name="source">変換元の情報</param>
        ''' <param name="dest">変換先にnothingを指定してください</param>
        ''' <returns>変換結果情報</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Same allocate-if-Nothing pattern as ConvertTrackSetting; the counter type and count
            ' are copied without conversion or range checks.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 情報の変換
        ''' </summary>
        ''' <param name="source">変換元の情報</param>
        ''' <param name="dest">変換先にnothingを指定してください</param>
        ''' <returns>変換結果情報</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' The size code and count are copied as they are, and a new object is allocated only
            ' when dest is Nothing.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
