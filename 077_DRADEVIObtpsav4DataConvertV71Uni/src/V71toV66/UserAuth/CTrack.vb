Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V71Auth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V66Auth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports V71Param = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports V66Param = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports V71Common = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports V66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V71toV66.UserAuth
    ''' <summary>
    ''' Converts department account entries, with their settings, limits, permissions and usage
    ''' counters, from the v69 objects to the v66 objects.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Hàm tạo danh sách thông tin tài khoản version v66 từ danh sách version v69.
        ''' </summary>
        ''' <param name="sourceList">Danh sách thông tin tài khoản version v69</param>
        ''' <param name="oAppOption">Các tham số cấu hình của hệ thống</param>
        ''' <param name="IsMonochrome">Giá trị cờ kiểu màu In của thiết bị</param>
        ''' <returns>Danh sách thông tin tài khoản version v66 được tạo mới</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V71Auth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V66Auth.CTrackInfoCollection
            ' One v66 entry is added per source entry, in the same order. A Nothing source entry
            ' adds Nothing, because ConvertItem returns Nothing for it.
            Dim list As New V66Auth.CTrackInfoCollection

            For Each item As V71Auth.CTrackInfo In sourceList
                list.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next item

            Return list
        End Function
        ''' <summary>
        ''' Hàm chuyển đổi thông tin tài khoản vào các phần tử có sẵn của danh sách version v66
        ''' </summary>
        ''' <param name="sourceList">Danh sách thông tin tài khoản version v69</param>
        ''' <param name="destList">Danh sách thông tin tài khoản version V66</param>
        ''' <param name="intStartIndex">Vị trí bắt đầu kiểm tra trong danh sách đích</param>
        ''' <param name="oAppOption">Các tham số cấu hình của hệ thống</param>
        ''' <param name="IsMonochrome">Giá trị cờ kiểu màu In của thiết bị</param>
        ''' <returns>Số phần tử đã được chuyển đổi</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V71Auth.CTrackInfoCollection, _
                                              ByRef destList As V66Auth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim blnFind As Integer() = Nothing
            Dim intIndexListFind As Integer = 0
            Dim intFindCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    'Get index need modify
                    For intIndex As Integer = intStartIndex To .Count - 1 Step 1
                        ' Only destination entries flagged Add or None can be overwritten. With
                        ' start 2 and flags Add, Modify, None, Delete at indices 2 to 5, the free
                        ' slots are 2 and 4.
                        Select Case .Item(intIndex).EditFlag
                            Case V66Common.CEnumDefine.EEditFlag.Appended, V66Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one element per free slot found, so its
                                ' length always equals intIndexListFind.
                                ReDim Preserve blnFind(intIndexListFind)
                                blnFind(intIndexListFind) = intIndex
                                intIndexListFind += 1
                        End Select
                    Next
                    If intIndexListFind > 0 Then
                        ' Source entries flagged Modify, None or Delete fill the free slots in
                        ' order. Add entries are skipped and take no slot. Matching entries beyond
                        ' the free slots are not written.
                        For Each item As V71Auth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case V71Common.CEnumDefine.EEditFlag.Modified, V71Common.CEnumDefine.EEditFlag.Registered, V71Common.CEnumDefine.EEditFlag.Deleted
                                    ' The return value is dropped because ConvertItem writes into
                                    ' the existing list object.
                                    If intFindCount >= intIndexListFind Then Exit For
                                    ConvertItem(item, .Item(blnFind(intFindCount)), oAppOption, IsMonochrome)
                                    intFindCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of destination entries overwritten. It is 0 when nothing was
            ' scanned or no free slot was found.
            Return intFindCount
        End Function
        ''' <summary>
        ''' Hàm chuyển đổi đối tượng giữa các version
        ''' </summary>
        ''' <param name="source">Thông tin đối tượng version v69</param>
        ''' <param name="dest">Thông tin đối tượng version v66</param>
        ''' <param name="oAppOption">Các tham số cấu hình của hệ thống</param>
        ''' <param name="IsMonochrome">Kiểu màu in</param>
        ''' <returns>Thông tin đối tượng version v66</returns>
        Public Shared Function ConvertItem(ByVal source As V71Auth.CTrackInfo, _
                                                       ByVal dest As V66Auth.CTrackInfo, _
                                                       ByVal oAppOption As CAppOption, _
                                                       ByVal IsMonochrome As Boolean) As V66Auth.CTrackInfo

            Dim intIndex As Integer

            ' A missing source gives Nothing rather than an empty entry.
            If source Is Nothing Then Return Nothing

            ' dest is passed ByVal, so a new object here reaches the caller only through the
            ' return value.
            If dest Is Nothing Then dest = New V66Auth.CTrackInfo()

            With dest
                ' Nothing is passed, so an existing dest always gets a fresh setting object.
                ' source.TrackSetting must not be Nothing, because it is read without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' Without a source counter, the TrackCounter already on dest is left as it was.
                If source.TrackCounter IsNot Nothing Then
                    ' The counter and all its lists are rebuilt, so no stale counts from a reused
                    ' dest survive.
                    .TrackCounter = New V66Param.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0

                        .TotalCounterList = New V66Param.CTypeCounterCollection()

                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New V66Param.CTypeCounterCollection()

                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New V66Param.CTypeCounterCollection()

                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New V66Param.CTypeCounterCollection()

                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New V66Param.CSizeCounterCollection()

                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped, not copied, because the two versions use separate enum
                ' types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        '''  Hàm chuyển đổi thông tin của CTrackSetting giữa các version.
        ''' </summary>
        ''' <param name="source">Thông tin đối tượng CTrackSetting version v69</param>
        ''' <param name="dest">Thông tin đối tượng CTrackSetting version V66</param>
        ''' <param name="oAppOption">Các tham số cấu hình của hệ thống</param>
        ''' <param name="IsMonochrome">Kiểu màu in</param>
        ''' <returns>Thông tin đối tượng CTrackSetting version V66</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V71Param.CTrackSetting, _
                                                   ByRef dest As V66Param.CTrackSetting, _
                                                   ByVal oAppOption As CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As V66Param.CTrackSetting
            ' dest is ByRef, so a variable passed in receives the newly created object.
            If dest Is Nothing Then dest = New V66Param.CTrackSetting()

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
                    ' Colour is downgraded only when the device is monochrome and
                    ' BulkFunctionConvertTrueIsColor is False. In that case "All" becomes
                    ' "BlackOnly". For example, EnableCopy2 "All" becomes "BlackOnly", while any
                    ' other value passes through unchanged.
                    If Not (Not IsMonochrome OrElse oAppOption.BulkFunctionConvertTrueIsColor) Then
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
                        ' On colour devices, or when the option keeps colour, the three
                        ' permissions are copied as they are.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax permissions are never changed by the monochrome rule.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Hàm Convert đối tượng CTypeCounter giữa các version
        ''' </summary>
        ''' <param name="source">Thông tin đối tượng CTypeCounter version v69</param>
        ''' <param name="dest">Thông tin đối tượng CTypeCounter version v66</param>
        ''' <returns>Thông tin đối tượng CTypeCounter version v66</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V71Param.CTypeCounter, _
                                                  ByRef dest As V66Param.CTypeCounter) As V66Param.CTypeCounter
            ' source is read without a check, so it must not be Nothing. Only the type and the
            ' count are carried over.
            If dest Is Nothing Then dest = New V66Param.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Hàm Convert đối tượng CSizeCounter giữa các version
        ''' </summary>
        ''' <param name="source">Thông tin đối tượng CSizeCounter version v69</param>
        ''' <param name="dest">Thông tin đối tượng CSizeCounter version v66</param>
        ''' <returns>Thông tin đối tượng CSizeCounter version v66</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V71Param.CSizeCounter, _
                                                  ByRef dest As V66Param.CSizeCounter) As V66Param.CSizeCounter
            ' source must not be Nothing. The size code and the count are copied as they are.
            If dest Is Nothing Then dest = New V66Param.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
