' Converts user-authentication track records, meaning track settings plus usage counters, from the
' V72 data objects into the V66s data objects. CreateCollection builds a new destination list by
' converting every source item. MoveCollection instead overwrites existing destination entries in
' place, pairing qualifying source items with destination slots flagged Modified or Appended. Both
' paths go through ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter. The oAppOption and IsMonochrome arguments are only read in
' ConvertTrackSetting, where they decide whether "All" values are narrowed to "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Common

Namespace V72toV66s.UserAuth
    Public Class CTrack

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   Collection新規作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV66s.Device.UserAuth.CTrackInfoCollection
            Dim item As DataObjectV72.Device.UserAuth.CTrackInfo
            Dim desList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection

            ' Each call returns a new collection, so an empty source gives an empty list. Nothing
            ' is passed as the destination, so ConvertItem allocates every item, and a Nothing
            ' source item is added as a Nothing entry.
            desList = New DataObjectV66s.Device.UserAuth.CTrackInfoCollection()
            For Each item In sourceList
                desList.Add( _
                    ConvertItem(item, _
                                Nothing, _
                                oAppOption, _
                                IsMonochrome))
            Next

            Return desList
        End Function

        '
        '機能：リストの移し替え
        '入力：
        '備考：
        '
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As Integer
            'Def Integer
            Dim intLoop As Integer
            Dim item As DataObjectV72.Device.UserAuth.CTrackInfo

            ' intAryIndex holds the destination indexes that may be overwritten and intIndex
            ' counts them. intRet counts the items converted so far, and it is also the return
            ' value.
            Dim intAryIndex() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim intRet As Integer = 0

            With destList
                ' A start index past the last entry leaves destList untouched and returns 0; for
                ' example, Count 3 with intStartIndex 3 jumps straight to EndProc.
                If intStartIndex > (.Count - 1) Then GoTo EndProc

                '更新するIndexをセットする
                For intLoop = intStartIndex To (.Count - 1)
                    '1st Editflagが更新or追加なら移行対象にする
                    Select Case .Item(intLoop).EditFlag
                        ' Only destination entries flagged Modified or Appended become targets;
                        ' entries with any other flag keep their current contents.
                        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended

                            ' The array grows by one element per hit, so after the loop its length
                            ' equals intIndex.
                            ReDim Preserve intAryIndex(intIndex)
                            intAryIndex(intIndex) = intLoop
                            intIndex += 1

                    End Select
                Next

                ' With no target slots nothing is converted and 0 is returned.
                If intIndex < 1 Then GoTo EndProc

                '移し替え
                For Each item In sourceList
                    ' Source items flagged Modified, Appended or Registered are consumed in list
                    ' order; items with other flags are skipped and do not use up a slot.
                    Select Case item.EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Stops once every target slot is filled, so surplus source items are
                            ' ignored.
                            If intRet >= intIndex Then Exit For
                            ' The existing destination object is filled in place, so the return
                            ' value is not needed. Example: dest flags [Registered, Modified,
                            ' Appended] from index 0 give slots {1, 2}, and three qualifying
                            ' source items convert only the first two, returning 2.
                            ConvertItem(item, _
                                        .Item(intAryIndex(intRet)), _
                                        oAppOption, _
                                        IsMonochrome)
                            intRet += 1
                        Case Else
                    End Select
                Next
            End With


EndProc:
            ' The returned count may be lower than the number of slots when the source has fewer
            ' qualifying items.
            Return intRet
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As DataObjectV66s.Device.UserAuth.CTrackInfo, _
                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) As DataObjectV66s.Device.UserAuth.CTrackInfo
            Dim ret As DataObjectV66s.Device.UserAuth.CTrackInfo = Nothing
            Dim i As Integer = 0

            ' A Nothing source returns Nothing and leaves any given destination unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When no destination is given, a fresh object is created and returned, which is how
            ' CreateCollection gets its items.
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Nothing is passed as the target, so TrackSetting is always replaced by a new
                ' object, even if dest already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no TrackCounter, the destination keeps whatever TrackCounter
                ' it already had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV66s.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each counter list is replaced with a new collection, so existing
                        ' destination counters are discarded rather than merged; an empty source
                        ' list yields an empty collection.
                        .TotalCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV66s.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The two versions use different EditFlag enums, so the flag is mapped through
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ret = dest

            Return ret
        End Function


        '
        '機能：Plugin - Device トラック設定
        '入力：Plugin - Device トラック設定
        '出力：Device - Plugin トラック設定
        '備考：
        '
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, an object allocated here is also written back to the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting()

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested With blocks write into sub-objects of dest and read sub-objects of
                ' source, so TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
                ' FunctionLimit must be non-Nothing on both.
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

                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = source.ColorSend.IsSend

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

                    ' Narrowing applies only to a monochrome target when
                    ' BulkFunctionConvertTrueIsColor is off. For example, IsMonochrome True,
                    ' option False and EnableCopy2 "All" gives "BlackOnly", while any other value
                    ' is copied unchanged.
                    If IsMonochrome AndAlso _
                        Not oAppOption.BulkFunctionConvertTrueIsColor Then      'Add 2014/09/05 No.13574(連携) TrueColorだった場合は設定をカラーにする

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
                        'カラー機・モノクロ機に適しない場合はそのまま移す
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        ' In this branch the print settings pass through exactly as in the source.
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send settings are copied as they are in both branches; they are
                    ' never narrowed to "BlackOnly".
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            ' The same object is returned through the function name and through the ByRef dest.
            ConvertTrackSetting = dest
        End Function

        '
        '機能：Plugin - Device TypeCounter
        '入力：Plugin - Device TypeCounter
        '出力：Device - Plugin TypeCounter
        '備考：
        '
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem passes the literal Nothing here, so every counter it converts is a new
            ' object.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                ' Only the type and count are copied, so the converted counter holds the same
                ' value as the source.
                .Count = source.Count
            End With

            ConvertTypeCounter = dest
        End Function

        '
        '機能：Plugin - Device SizeCounter
        '入力：Plugin - Device SizeCounter
        '出力：Device - Plugin SizeCounter
        '備考：
        '
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but keyed by SizeCode; a given dest is overwritten in
            ' place and a Nothing dest is allocated.
            If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest
        End Function

    End Class
End Namespace
