' Converts user-auth track records from the V71 data objects into their V65 counterparts.
' CreateCollection builds a fresh V65 collection with one converted entry per source entry, while
' MoveCollection rewrites selected existing destination entries in place. Both send each record
' through ConvertItem, which builds or fills a V65 track. ConvertItem hands the setting block to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' monochrome flag and the conversion options travel unchanged down to ConvertTrackSetting, the
' only place where they affect the result.
Namespace V71toV65.UserAuth
    Public Class CTrack

#Region "Collection"

        ''' <summary>
        ''' Collection生成
        ''' </summary>
        ''' <param name="sourceList">コレクション</param>
        ''' <param name="oAppOption">変換時情報</param>
        ''' <param name="IsMonochrome">モノクロ判定</param>
        ''' <returns>生成情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
             ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
           , ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' The result holds entries in source order, and an empty source gives an empty
            ' collection.
            Dim result As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

            For Each element As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V65 track for every
                ' element. A Nothing element makes ConvertItem return Nothing, and that Nothing is
                ' what gets added.
                result.Add(CTrack.ConvertItem(element, Nothing, oAppOption, IsMonochrome))
            Next    'Converting track infos
            Return result

        End Function    'CreateCollection

        ''' <summary>
        ''' コレクション統合
        ''' </summary>
        ''' <param name="sourceList">統合元コレクション</param>
        ''' <param name="destList">統合先コレクション（リターン用）</param>
        ''' <param name="intStartIndex">統合先開始位置</param>
        ''' <param name="oAppOption">変換時情報</param>
        ''' <param name="IsMonochrome">モノクロ判定</param>
        ''' <returns>統合数</returns>
        ''' <remarks>New,Updateのソースを追加/更新する</remarks>
        Public Shared Function MoveCollection( _
             ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
           , ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection _
           , ByVal intStartIndex As Integer _
           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
           , ByVal IsMonochrome As Boolean) As Integer

            ' intItemCount counts the reusable destination slots found. intItemSum counts how many
            ' of those slots have been overwritten so far, and it becomes the return value.
            Dim intItemSum As Integer, intItemCount As Integer
            ' intIndex lists the destination positions that may be overwritten, in ascending
            ' order. It stays Nothing until the first slot is found.
            Dim intIndex() As Integer = Nothing
            intItemSum = 0
            intItemCount = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Only entries from intStartIndex onward are scanned, so earlier destination
                    ' entries are never touched.
                    For intCount1 As Integer = intStartIndex To .Count - 1
                        ' Only destination entries flagged Deleted qualify as slots to reuse.
                        ' Entries with any other flag are left exactly as they are.
                        Select Case .Item(intCount1).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '項目生成
                                ReDim Preserve intIndex(intItemCount)
                                ' ReDim Preserve has just grown the array by one while keeping the
                                ' earlier positions, so intIndex(k) holds the k-th qualifying
                                ' position.
                                intIndex(intItemCount) = intCount1
                                intItemCount += 1
                        End Select
                    Next
                    ' With no reusable slot, the source is not read at all and 0 is returned.
                    If intItemCount > 0 Then
                        For Each element As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList	'Get each TrackInfo from source collection
                            ' Source records flagged Registered, Appended or Modified are the ones
                            ' copied. Records with any other flag are skipped and use up no slot.
                            Select Case element.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                                    'Set ConvertItem values to Destination class
                                    If intItemSum >= intItemCount Then Exit For
                                    ' Example: destination flags Deleted, Registered and Deleted
                                    ' at indices 2 to 4, with intStartIndex 2, give intIndex {2,
                                    ' 4}. Three Modified source records then fill index 2, then
                                    ' index 4, and the third record ends the loop, so 2 is
                                    ' returned. The existing object is filled in place, so the
                                    ' returned reference is not needed.
                                    CTrack.ConvertItem(element, .Item(intIndex(intItemSum)), oAppOption, IsMonochrome)
                                    ' The loop stops once intItemSum reaches intItemCount, because
                                    ' intItemSum indexes intIndex directly.
                                    intItemSum += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The value returned is the number of destination entries overwritten. It is never
            ' more than the number of Deleted slots found.
            Return intItemSum
        End Function

#End Region

#Region "Convert"

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(nothing:新規生成)</param>
        ''' <param name="oAppOption">変換時情報</param>
        ''' <param name="IsMonochrome">モノクロ判定</param>
        ''' <returns>変換先情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo _
        , ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo _
        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        , ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo	'oc
            ' ic is the shared index for the five counter-list copies below.
            Dim ic As Integer

            ' A Nothing source yields Nothing and leaves dest untouched, even when a dest was
            ' passed in.
            If source Is Nothing Then Return Nothing
            ' When a dest is given, that same object is updated and returned, which is how
            ' MoveCollection rewrites its slots.
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CTrackInfo
            With dest
                ' TrackSetting is replaced by a newly built object rather than filled into dest's
                ' existing one, so no earlier setting value survives.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If Not source.TrackCounter Is Nothing Then
                    ' A fresh counter replaces any previous one, so counter entries are never
                    ' merged with old ones.
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        '追加項目
                        ic = 0
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must be non-null, and an empty list gives an
                        ' empty V65 list. Entries keep their order, and each is copied into a new
                        ' V65 object.
                        For ic = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(ic), Nothing))
                        Next    '項目変換(TotalCounterList)

                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ic = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(ic), Nothing))
                        Next    '項目変換(CopyCounterList)

                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ic = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(ic), Nothing))
                        Next    '項目変換(PrintCounterList)

                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ic = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ic), Nothing))
                        Next    '項目変換(ScanFaxCounterList)

                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection

                        For ic = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies a size
                            ' code and count instead of a counter type.
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ic), Nothing))
                        Next    '項目変換(.TotalSizeCounterList)

                    End With
                End If
                ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned
                ' directly, because the V71 and V65 flags are separate enumeration types. After
                ' MoveCollection, an overwritten slot therefore carries the mapped source flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function    	'ShallowCopy(oc)

        ''' <summary>
        ''' 項目変換(TrackSetting)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(nothing:新規生成)</param>
        ''' <param name="oAppOption">変換時情報</param>
        ''' <param name="IsMonochrome">モノクロ判定</param>
        ''' <returns>変換先情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting _
        , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting _
        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        , ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting	'oc
            ' A Nothing dest gets a new setting object. Because dest is ByRef, a caller passing a
            ' variable also sees the new object, besides getting it as the return value.
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            With dest
                ' Identity, password and account-stop fields are copied unchanged. source and each
                ' of its sub-objects read below must be non-null.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop     'oc
                ' The limit groups are written inside dest's existing sub-objects. A new
                ' CTrackSetting must therefore already provide TotalPrint, BwPrint, ColorPrint,
                ' ColorSend, BoxNumberLimit and FunctionLimit.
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
                With .FunctionLimit
                    '変換項目はok.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox     'oc
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb     'oc
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser   'oc
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice   'oc
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint     'oc
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead     'oc
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload   'oc
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload   'oc

                    ' The three colour-capable settings are rewritten only when IsMonochrome is
                    ' True and BulkFunctionConvertTrueIsColor is False. Because of AndAlso,
                    ' oAppOption is read only when IsMonochrome is True, so it may be Nothing
                    ' otherwise.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        '未変換
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Example: with IsMonochrome True and the option False, a source value
                            ' of "All" becomes "BlackOnly". Any other value is copied unchanged.
                            ' The same rule is applied separately to copy, print and print-send.
                            .EnableCopy2 = "BlackOnly"	'2015/06/10 #13023 "All" -> "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"	'2015/06/10 #13023 "All" -> "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"	'2015/06/10 #13023 "All" -> "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        '未変換
                        '変換すべき内容はaddlib, conv両者の矛盾が発生する.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send settings are copied unchanged, whatever the monochrome
                    ' test gives.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function		 'ShallowCopy(oc)

        ''' <summary>
        ''' 項目変換(TkTypeCounter)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(nothing:新規生成)</param>
        ''' <returns>変換先情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
        , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter	'oc
            ' Only the counter type and count are copied, and source must be non-null. A Nothing
            ' dest gets a new object, which the ByRef parameter also hands back to a caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType     'oc
                .Count = source.Count     'oc
            End With
            Return dest
        End Function		 'ShallowCopy(oc)

        ''' <summary>
        ''' 項目変換変換(.CSizeCounter)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(nothing:新規生成)</param>
        ''' <returns>変換先情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
        , ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter	'oc
            ' Only the size code and count are copied, and source must be non-null. A Nothing dest
            ' is replaced by a new object, which is also returned.
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode     'oc
                .Count = source.Count     'oc
            End With
            Return dest
        End Function		 'ShallowCopy(oc)

#End Region

    End Class
End Namespace
