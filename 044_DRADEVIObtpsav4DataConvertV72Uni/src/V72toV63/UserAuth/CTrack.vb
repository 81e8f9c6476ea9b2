' Converts user-authorization track records from the V72 data objects into the V63 ones, copying
' each track's settings, usage counters, edit flag and counter-clear flag. CreateCollection builds
' a new destination list from every source item, while MoveCollection overwrites destination items
' already in the list, pairing flagged destination slots with qualifying source items in order.
' Both hand each item to ConvertItem, which calls ConvertTrackSetting for the settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter entry. The AppOption and monochrome
' flag are passed down only to decide how three function-limit strings are mapped in
' ConvertTrackSetting.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Namespace V72toV63.UserAuth

    ''' <summary>
    ''' カスタムクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Trackコレクションクラス作成処理
        ''' </summary>
        ''' <param name="sourceList">変換元Trackコレクションクラス</param>
        ''' <returns>Trackコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As SrcUserAuth.CTrackInfoCollection _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DestUserAuth.CTrackInfoCollection

            ' One destination item is added per source item, in source order. ConvertItem is given
            ' Nothing as its target, so it always allocates a new item; a Nothing source element
            ' adds Nothing to the list. An empty source gives an empty list.
            Dim destList As New DestUserAuth.CTrackInfoCollection
            Dim element As SrcUserAuth.CTrackInfo
            For Each element In sourceList
                destList.Add(ConvertItem(element, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Trackコレクションクラス作成処理
        ''' </summary>
        ''' <param name="sourceList">変換元Trackコレクションクラス</param>
        ''' <param name="destList">変換後Trackコレクションクラス</param>
        ''' <param name="intStartIndex">開始位置(0...)</param>
        ''' <returns>成功した場合、処理された数を戻す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As SrcUserAuth.CTrackInfoCollection _
            , ByRef destList As DestUserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As Integer

            'Movedしたフラグをつける
            Dim intArray() As Integer = Nothing
            ' intPutCount counts the destination slots collected for overwriting, and intIndex
            ' counts the source items written into them; intIndex is the return value.
            Dim intPutCount As Integer = 0
            Dim intIndex As Integer = 0
            Dim i As Integer
            Dim element As SrcUserAuth.CTrackInfo

            With destList

                ' Returns 0 unless at least one destination item lies at or after intStartIndex.
                ' For example, Count 5 with intStartIndex 5 returns 0 without scanning.
                If intStartIndex >= .Count Then
                    Return 0
                End If

                ' Collects the index of each destination item from intStartIndex onward whose flag
                ' is Modified or Appended. For example, flags [None, Modified, Registered,
                ' Appended] with intStartIndex 1 give intArray {1, 3} and intPutCount 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified, DestCommon.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve grows the array by one and keeps the indexes already
                            ' stored. Because intArray starts as Nothing, the first match also
                            ' creates it.
                            ReDim Preserve intArray(intPutCount)
                            intArray(intPutCount) = i
                            intPutCount = intPutCount + 1
                    End Select
                Next

                ' No flagged slot at or after intStartIndex means there is nowhere to write, so
                ' nothing is converted.
                If intPutCount <= 0 Then
                    Return 0
                End If


                ' Pairing is by position: the n-th source item flagged None, Update or Add
                ' overwrites the destination item at intArray(n). Source items with other flags
                ' use no slot. Source items that qualify past the last collected slot are left
                ' out.
                For Each element In sourceList
                    Select Case element.EditFlag
                        Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Appended
                            ' Once every collected slot has been used the loop ends, because
                            ' reading intArray(intIndex) beyond intPutCount - 1 would go past the
                            ' array.
                            If intIndex >= intPutCount Then Exit For
                            ' ConvertItem writes into the existing destination object, so its
                            ' return value is not needed. The item keeps its position in destList,
                            ' but its fields, including EditFlag, are replaced from the source.
                            ConvertItem(element, .Item(intArray(intIndex)), oAppOption, IsMonochrome)
                            intIndex = intIndex + 1
                    End Select
                Next

            End With

            ' The result is the number of destination items overwritten, from 0 to intPutCount.
            ' With slots {1, 3} and source flags [Registered, a flag outside the three, Modified,
            ' Appended], source items 0 and 2 go into slots 1 and 3, and item 3 ends the loop, so
            ' the result is 2.
            Return intIndex
        End Function

        ''' <summary>
        ''' Trackアイテムクラス作成処理
        ''' </summary>
        ''' <param name="source">変換元Trackアイテムクラス</param>
        ''' <param name="dest">変換後Trackアイテムクラス</param>
        ''' <returns>Trackアイテムクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As SrcUserAuth.CTrackInfo _
            , ByVal dest As DestUserAuth.CTrackInfo _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DestUserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When MoveCollection passes an existing item, its fields are overwritten in place;
            ' otherwise a new item is created.
            If dest Is Nothing Then
                dest = New DestUserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as the target, so a new settings object always replaces the
                ' one dest held instead of being updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was. That is
                ' Nothing for a new item, or the previous counter on a reused one.
                If source.TrackCounter IsNot Nothing Then
                    ' A fresh counter object is created each time, so counter lists on a reused
                    ' item are discarded, not merged.
                    .TrackCounter = New DestParameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each of the five lists is rebuilt with one converted entry per source
                        ' entry, in source order. The source lists are read by index, so none may
                        ' be Nothing.
                        .TotalCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList(i) _
                                    , Nothing))
                        Next

                        .CopyCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList(i) _
                                    , Nothing))
                        Next

                        .PrintCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList(i) _
                                    , Nothing))
                        Next

                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList(i) _
                                    , Nothing))
                        Next

                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                    source.TrackCounter.TotalSizeCounterList(i) _
                                    , Nothing))
                        Next

                    End With
                End If
                ' The V72 edit flag is translated to the V63 enumeration by the shared helper. In
                ' MoveCollection this replaces the Modified or Appended flag that selected the
                ' slot.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV63.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' TypeCounterアイテムクラス作成処理
        ''' </summary>
        ''' <param name="source">変換元TypeCounterアイテムクラス</param>
        ''' <param name="dest">変換後TypeCounterアイテムクラス</param>
        ''' <returns>TypeCounterアイテムクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As SrcParameter.CTypeCounter _
            , ByRef dest As DestParameter.CTypeCounter _
            ) As DestParameter.CTypeCounter

            ' Because dest is ByRef, a newly allocated object also reaches the caller through the
            ' argument. Only CounterType and Count are copied, and source must not be Nothing.
            If dest Is Nothing Then
                dest = New DestParameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounterアイテムクラス作成処理
        ''' </summary>
        ''' <param name="source">変換元SizeCounterアイテムクラス</param>
        ''' <param name="dest">変換後SizeCounterアイテムクラス</param>
        ''' <returns>SizeCounterアイテムクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As SrcParameter.CSizeCounter _
            , ByRef dest As DestParameter.CSizeCounter _
            ) As DestParameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter, copying SizeCode and Count into a given or
            ' new object.
            If dest Is Nothing Then
                dest = New DestParameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' TrackSettingアイテムクラス作成処理
        ''' </summary>
        ''' <param name="source">変換元TrackSettingアイテムクラス</param>
        ''' <param name="dest">変換後TrackSettingアイテムクラス</param>
        ''' <returns>TrackSettingアイテムクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As SrcParameter.CTrackSetting _
            , ByRef dest As DestParameter.CTrackSetting _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DestParameter.CTrackSetting

            ' The nested groups such as TotalPrint and BwPrint are written through dest's own
            ' sub-objects, which this method does not create. Those sub-objects must already exist
            ' on dest, and the matching source sub-objects must be non-Nothing.
            If dest Is Nothing Then
                dest = New DestParameter.CTrackSetting
            End If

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
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' Only when the target is monochrome and BulkFunctionConvertTrueIsColor is
                    ' False, an "All" value for copy, print or print-send becomes "BlackOnly"; any
                    ' other value passes through. For example, EnableCopy2 "All" gives
                    ' "BlackOnly", while an EnablePrint2 that is not "All" is copied as is.
                    ' AndAlso skips the option check when IsMonochrome is False, so oAppOption is
                    ' read only in monochrome mode.
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send settings are copied unchanged whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            ' The returned object is the same one left in the ByRef dest argument.
            Return dest

        End Function

    End Class

End Namespace
