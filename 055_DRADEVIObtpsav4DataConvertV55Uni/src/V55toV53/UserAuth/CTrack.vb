' Converts user-authentication track records from the V55 data objects to the V53 ones.
' CreateCollection builds a new V53 list by converting every source item. MoveCollection instead
' writes converted source items over existing V53 entries that are marked Modified. Both rely on
' ConvertItem, which fills a track's setting through ConvertTrackSetting and rebuilds its counter
' lists with ConvertTypeCounter and ConvertSizeCounter. The oAppOption and IsMonochrome arguments
' pass down unchanged to ConvertTrackSetting, the only place they change the output, where they
' can narrow colour copy, print and print-send permissions to black-only.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V55toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Returns a new collection in the same order as sourceList, with one entry per source
        ''' item; an empty source gives an empty collection. Passing Nothing as dest makes
        ''' ConvertItem allocate every element. A Nothing element in sourceList makes ConvertItem
        ''' return Nothing, and that Nothing is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection()

            For Each sourceInfo As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(sourceInfo, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place rather than adding new ones, and returns
        ''' how many were overwritten. The slots are the entries from intStartIndex onward whose
        ''' EditFlag is Modified, and the source items are those flagged Registered, Appended or
        ''' Deleted; the two are paired in order. Example: destList has 5 entries, intStartIndex is
        ''' 2, and entries 2 and 4 are Modified. Source flags Registered, Modified, Appended,
        ''' Deleted then fill entry 2 from the first item, skip the second, fill entry 4 from the
        ''' third and stop at the fourth, returning 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intIndex As Integer = 0
            Dim intOffSet As Integer = 0
            Dim intIndexList() As Integer = Nothing

            With destList
                ' Nothing is collected or written unless intStartIndex is at or below the last index of
                ' destList.
                If intStartIndex <= (.Count - 1) Then
                    ' Entries with any other flag hit Continue For, so only Modified entries reach
                    ' the index list.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' -- ADD 2012/11/30 -------------------------------------------------------------------------------
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' -- ADD 2012/11/30 -------------------------------------------------------------------------------
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one for each match, so intIndexList(0 To intCount -
                        ' 1) holds the matching positions in ascending order.
                        ReDim Preserve intIndexList(intCount)
                        intIndexList(intCount) = i
                        intCount = intCount + 1
                    Next
                    If intCount > 0 Then
                        For Each objSource As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                            Select Case objSource.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected slot has been filled; any further
                                    ' qualifying source items are left unconverted.
                                    If intIndex >= intCount Then Exit For
                                    ' The return value is not needed because the existing entry
                                    ' object is updated directly.
                                    CTrack.ConvertItem(objSource, .Item(intIndexList(intIndex)), oAppOption, IsMonochrome)
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intIndex counts the slots actually written. It is 0 when intStartIndex is past the
            ' end, when no entry is Modified, or when no source item has a qualifying flag.
            Return intIndex
        End Function

        ''' <summary>
        ''' Copies one V55 track into dest, creating a new V53 object when dest is Nothing, and
        ''' returns the object written. When dest is supplied, its TrackSetting is replaced with a
        ''' fresh object rather than updated. Its TrackCounter is replaced only if the source has
        ''' one; otherwise the existing counter stays.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo _
                                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As DataObjectV53.Device.UserAuth.CTrackInfo

            ' A missing source yields Nothing, so a caller that adds the result to a list adds
            ' Nothing as well.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            With dest
                Dim iCnt As Integer
                ' Passing Nothing makes ConvertTrackSetting build a new setting object on every
                ' call.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.TrackCounter Is Nothing Then
                    ' Each counter list is rebuilt from scratch, so the destination lists end with
                    ' exactly the source entries in the same order; an empty source list gives an
                    ' empty destination list.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        iCnt = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(iCnt), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(iCnt), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(iCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iCnt), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iCnt), Nothing))
                        Next
                    End With
                End If
                ' The V55 edit flag is mapped to the V53 flag through the shared helper rather
                ' than assigned directly, since the two enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' -- ADD 2012/11/30 -------------------------------------------------------------------------------
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, password, account-stop, print-limit, colour-send, box-number-limit
        ''' and function-limit fields onto dest, creating dest when it is Nothing; because dest is
        ''' ByRef, a newly made object also comes back through the argument. Sub-objects such as
        ''' TotalPrint are written into as dest already holds them, so they must exist on it.
        ''' oAppOption is read only when IsMonochrome is True, because AndAlso short-circuits.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting _
                                                    , ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
                                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                    , ByVal IsMonochrome As Boolean _
                                                    ) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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

                    ' -- ADD 2013/12/19 ------------------------------------------------------------------------------------------
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' -- CHG 2013/12/12 -------------------------------------------------------------------------------------
                    ' -- CHG 2013/04/22 -------------------------------------------------------------------------------------
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' ** 対象が白黒の場合 **

                        ' -- コピー --
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' This branch runs only for a monochrome target when
                            ' BulkFunctionConvertTrueIsColor is False. An "All" permission becomes
                            ' "BlackOnly", and any other value, such as "BlackOnly" itself, is
                            ' copied unchanged. For a colour target, or when that option is True,
                            ' the other branch copies all three values as they are. Scan and
                            ' fax-send permissions are copied unchanged in both cases.
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        ' -- プリント --
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        ' -- プリントセンド --
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' ** 対象がカラーの場合、または、IsMonocrome=True 以外 **

                        ' -- コピー --
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        ' -- プリント --
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2

                        ' -- プリントセンド --
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' -- スキャン・ファックス --
                    .EnableScan2 = source.FunctionLimit.EnableScan2

                    ' -- ファックス送信 --
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, allocating dest when it is Nothing; because
        ''' dest is ByRef, a new object is also handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying a paper-size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
