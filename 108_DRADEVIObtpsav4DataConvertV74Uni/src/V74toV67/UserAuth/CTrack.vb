' Converts user-authentication track records and their counters from the V74 data objects into the
' matching V67 data objects. CreateCollection builds a fresh V67 collection from every source
' item, while MoveCollection overwrites V67 entries already marked as modified or appended. Both
' pass each item through ConvertItem, which hands the settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The monochrome flag and application
' option are carried down that chain but are only read in ConvertTrackSetting, where they can
' rewrite three function-limit strings. No state is kept between calls, since every member is
' Shared.
Option Explicit On 
Option Strict On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV67.Common

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV67.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions and has no fields, so calls never affect one another.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' 新規にDestListを作成・変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfoCollection
            ' The result always has one entry per source element, in source order; a Nothing
            ' element in sourceList becomes a Nothing entry, because ConvertItem returns Nothing
            ' for it.
            Dim destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection = New DataObjectV67.Device.UserAuth.CTrackInfoCollection()
            For Each it As CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V67 item each time, so
                ' no destination objects are shared.
                destList.Add(ConvertItem(it, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' DestにSourceを上書きする(Add/Modの場合のみ)：変換のみ
        ''' 更新された数を返す。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' Positions in destList that may be overwritten are gathered first, then filled from
            ' sourceList in matching order. For example, with flags [Registered, Modified,
            ' Appended] and intStartIndex 1, iCurrent becomes {1, 2}.
            Dim iCurrent() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim intCounter As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only entries at or after intStartIndex are considered, so earlier entries
                    ' are never overwritten even when they carry a qualifying flag.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended ' 変更、追加
                                ' The array grows by one slot per qualifying entry, so after the
                                ' loop intIndex equals its length.
                                ReDim Preserve iCurrent(intIndex)
                                iCurrent(intIndex) = i
                                intIndex += 1
                                Exit Select
                        End Select
                    Next
                    ' With no writable positions, sourceList is not read at all and 0 is returned.
                    If intIndex > 0 Then
                        ' Source items whose V74 flag is not Registered, Added or Edited are
                        ' skipped without using up a destination slot.
                        For Each itm As CTrackInfo In sourceList
                            Select Case itm.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edited ' 一覧表取得、追加、変更
                                    ' Stops once every gathered slot is used. With two slots and
                                    ' three qualifying source items, the third is ignored and the
                                    ' result is 2.
                                    If intCounter >= intIndex Then Exit For
                                    ' The existing V67 item is filled in place, so its EditFlag
                                    ' and other fields are replaced by values derived from the
                                    ' k-th qualifying source item.
                                    ConvertItem(itm, .Item(iCurrent(intCounter)), oAppOption, IsMonochrome)
                                    intCounter += 1
                                    Exit Select
                            End Select
                        Next
                    End If
                End If
            End With
            ' Equals the number of destination items overwritten, which is the smaller of the
            ' gathered slot count and the number of qualifying source items.
            Return intCounter
        End Function
        ''' <summary>
        ''' 基本データを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfo
            ' Returns Nothing without touching dest when there is nothing to convert.
            If source Is Nothing Then Return Nothing

            ' When called from CreateCollection dest is always Nothing, so a new item is built;
            ' MoveCollection passes an existing item to be updated.
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CTrackInfo
            With dest
                ' A new settings object is always created here, so any TrackSetting already on
                ' dest is replaced rather than updated. source.TrackSetting must not be Nothing,
                ' because ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter block, whatever TrackCounter dest already holds
                ' is left unchanged.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV67.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim index As Integer = 0
                        ' Each of the five lists is rebuilt from scratch in source order, so old
                        ' entries on dest are discarded. An empty source list gives an empty
                        ' destination list, and every source list must be non-Nothing.
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' Set after the content is copied, so an item overwritten by MoveCollection takes
                ' the flag mapped from the source's V74 flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 部門情報を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' Values are written into the nested TotalPrint, BwPrint, ColorPrint, ColorSend,
                ' BoxNumberLimit and FunctionLimit objects that dest already owns. Those objects
                ' are not created here, so they must exist on dest.
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit
                .ColorSend.IsSend = source.ColorSend.IsSend
                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit

                ' The second pair of box-limit fields is copied separately from IsLimitOn and
                ' Limit above, so the two pairs stay exactly as they are in the source.
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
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
                    ' oAppOption is read only when IsMonochrome is True because AndAlso
                    ' short-circuits, so it may be Nothing for colour devices.
                    If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' On a monochrome target, only the value "All" is narrowed to "BlackOnly";
                        ' any other string passes through unchanged. For example, "All" for copy
                        ' becomes "BlackOnly", and the same applies to print and print-send.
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
                    ' Scan and fax-send limits are copied unchanged whatever the monochrome
                    ' setting is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' カウンター情報(TypeCounter)を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            ' Every caller in this class passes Nothing, so each counter entry becomes a new
            ' object. source must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' カウンター情報(SizeCounter)を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but copies the size code instead of the counter type;
            ' a Nothing dest is replaced through the ByRef parameter.
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
