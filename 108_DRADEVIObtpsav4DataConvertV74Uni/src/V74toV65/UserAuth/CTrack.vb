' Converts user-auth track records from the V74 data objects into V65 data objects.
' CreateCollection builds a new V65 collection from every source item, while MoveCollection writes
' converted items into existing destination slots flagged Registered or Deleted, starting at a
' given index. Both go through ConvertItem, which rebuilds the track setting with
' ConvertTrackSetting and each counter list with ConvertTypeCounter and ConvertSizeCounter. The
' monochrome flag and app option pass unchanged down to ConvertTrackSetting, the only place they
' change the output.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV65.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine

Namespace V74toV65.UserAuth
Public Class CTrack

    ''' <summary>
    ''' The result has one entry per source item, in source order, and an empty source gives an
    ''' empty collection. A Nothing source item adds a Nothing entry, because ConvertItem returns
    ''' Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

        Dim sourceItem As CTrackInfo

        ' 標準構成の内容をリストへコピーする
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses existing V65 objects instead of adding new ones: destList is ByRef but never
    ''' reassigned, and only its items are changed in place. The return value is the number of items
    ''' converted, which is at most the number of qualifying slots.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim sourceItem As CTrackInfo
        Dim ids() As Integer = Nothing
        Dim idsCount As Integer = 0
        Dim copyCount As Integer = 0

        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= destList.Count - 1 Then
            ' Collects the indices of slots at or after intStartIndex whose flag is Registered or
            ' Deleted, and only these slots are overwritten. Example: five items, start 1, flags
            ' at 1 to 4 Appended, Registered, Deleted, Modified give ids = {2, 3}.
            For index As Integer = intStartIndex To destList.Count - 1 Step 1
                Select Case destList.Item(index).EditFlag
                    Case EEditFlag.Registered, EEditFlag.Deleted
                        ' The array grows by one per match and keeps earlier entries. It stays
                        ' Nothing when no slot qualifies, which is why idsCount guards its use
                        ' below.
                        ReDim Preserve ids(idsCount)
                        ids(idsCount) = index
                        idsCount += 1
                End Select
            Next

            If idsCount > 0 Then
                ' 標準構成の内容をリストへコピーする
                For Each sourceItem In sourceList
                    ' Each qualifying source item takes the next collected slot. For example,
                    ' three slots and two NONE, NEW or UPDATE items fill ids(0) and ids(1) and
                    ' return 2. Qualifying items beyond the last slot are not converted.
                    Select Case sourceItem.EditFlag
                        ' Source items with any other flag, such as Deleted, are skipped and take
                        ' no slot.
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered,
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' データ追加
                            If copyCount >= idsCount Then Exit For
                            ' The return value is not needed because the existing destination
                            ' object is filled in place. Its EditFlag is replaced by the converted
                            ' source flag, so the slot no longer keeps its Registered or Deleted
                            ' mark.
                            ConvertItem(sourceItem, destList.Item(ids(copyCount)), oAppOption, IsMonochrome)
                            copyCount += 1
                    End Select
                Next
            End If
        End If

        Return copyCount
    End Function

    Public Shared Function ConvertItem(ByVal source As CTrackInfo,
                                       ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo,
                                       ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                       ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo
        ' A Nothing source returns at once without creating or touching dest.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When a dest is given, it is filled and returned as the same object, which MoveCollection
        ' depends on.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed as the target, so a new setting object always replaces the old
            ' one. source.TrackSetting must be set, because ConvertTrackSetting reads its members
            ' directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' When the source has no counter, the destination keeps whatever TrackCounter it
            ' already had.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim iLoop As Integer = 0

                    ' Each counter list is rebuilt from scratch, so earlier entries are dropped
                    ' and source order is kept. An empty source list runs the loop zero times and
                    ' leaves an empty collection.
                    .TotalCounterList = New CTypeCounterCollection
                    For iLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iLoop), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For iLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iLoop), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For iLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iLoop), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For iLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iLoop), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For iLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iLoop), Nothing))
                    Next
                End With
            End If
            ' The V74 edit flag is mapped to the V65 enumeration through the shared helper, not
            ' cast directly.
            .EditFlag = DataConvertV74.UnityToUnity.V74toV65.Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied as is, so the V65 item records the same clear
            ' instruction as the V74 item.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies fields one by one. The nested groups (TotalPrint, BwPrint, ColorPrint, ColorSend,
    ''' BoxNumberLimit, FunctionLimit) are written into the destination's existing sub-objects, so
    ''' these must already exist on dest, including a freshly created one.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting,
                                               ByRef dest As CTrackSetting,
                                               ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                               ByVal IsMonochrome As Boolean) As CTrackSetting

        If dest Is Nothing Then
            dest = New CTrackSetting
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

            ' Only the IsSend flag of ColorSend is carried over.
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

                ' 一括ファンクション設定の反映方式をモノクロの場合はカラーとみなさない設定とする場合のみ対応
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                    ' モノクロ＆カラーみなし ：なしの条件で
                    '   コピー、プリント、プリントセンドが「全て」の場合は「白黒のみ」に変換する(※そのまま入力禁止とすると使用上の問題が出る為)
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        ' Example: on a monochrome device with BulkFunctionConvertTrueIsColor
                        ' False, EnableCopy2 "All" becomes "BlackOnly", while any other value,
                        ' such as "BlackOnly" itself, is copied unchanged.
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
                    ' When the device is colour or the option is True, the three values pass
                    ' through unchanged, so "All" stays "All".
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' Scan and fax-send permissions are never remapped, whatever the monochrome
                ' setting.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count. Callers pass Nothing, so each call creates a new object, and
    ''' the ByRef dest also hands it back through the argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
