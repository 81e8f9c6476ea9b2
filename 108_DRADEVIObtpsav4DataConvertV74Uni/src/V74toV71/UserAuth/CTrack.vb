' Converts user-authentication track records from the v74 data model into the v71 model.
' CreateCollection builds a fresh v71 list, while MoveCollection overwrites chosen entries of an
' existing v71 list in place. Both hand each record to ConvertItem, which rebuilds the track
' setting through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. The monochrome flag and the application option are passed unchanged down
' this chain and only take effect in ConvertTrackSetting, where they can narrow colour
' permissions. Every method is shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports _V74toV71 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

Namespace V74toV71.UserAuth
    ''' <summary>
    ''' ユーザ認証トラック設定クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' ユーザ認証トラック設定リストから別のユーザ認証トラック設定リストへの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v74.Device.UserAuth.CTrackInfoCollection,
                                                ByVal oAppOption As CAppOption,
                                                ByVal IsMonochrome As Boolean) As v71.Device.UserAuth.CTrackInfoCollection
            Dim destList As v71.Device.UserAuth.CTrackInfoCollection
            Dim sourceParam As v74.Device.UserAuth.CTrackInfo

            destList = New v71.Device.UserAuth.CTrackInfoCollection

            For Each sourceParam In sourceList
                ' Nothing is passed as the destination, so every source entry becomes a new v71
                ' object, added in source order. A Nothing source entry makes ConvertItem return
                ' Nothing, and that value is what gets added.
                Call destList.Add(ConvertItem(sourceParam, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' ユーザー認証トラック設定リストから別のユーザー認証トラック設定リストへの移動
        ''' </summary>
        ''' <returns>変換件数</returns>
        Public Shared Function MoveCollection(
                      ByVal sourceList As v74.Device.UserAuth.CTrackInfoCollection,
                      ByRef destList As v71.Device.UserAuth.CTrackInfoCollection,
                      ByVal intStartIndex As Integer,
                      ByVal oAppOption As CAppOption,
                      ByVal IsMonochrome As Boolean) As Integer
            Dim sourceParams As v74.Device.UserAuth.CTrackInfo
            ' indexList holds the destination indices that may be overwritten and
            ' editListCountIndex counts them. editListMaxCount counts the slots already filled and
            ' is also the return value.
            Dim indexList() As Integer = Nothing
            Dim editListMaxCount As Integer = 0
            Dim editListCountIndex As Integer = 0
            Dim i As Integer
            With destList
                Dim destParams As v71.Device.UserAuth.CTrackInfo
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        destParams = .Item(i)

                        ' Only destination entries flagged Registered or Deleted become writable
                        ' slots; entries with any other flag are never touched. ReDim Preserve
                        ' grows the slot array by one element per hit.
                        Select Case destParams.EditFlag
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve indexList(editListCountIndex)
                                indexList(editListCountIndex) = i
                                editListCountIndex += 1
                        End Select
                    Next
                    ' When no slot was found, the source list is not scanned and 0 is returned.
                    If editListCountIndex > 0 Then
                        ' Qualifying source entries are taken in list order and paired with slots
                        ' in ascending index order. For example, with slots {2, 4} and three
                        ' qualifying sources, indices 2 and 4 are filled, the third source reaches
                        ' Exit For, and 2 is returned. Source entries with other flags are skipped
                        ' and use no slot.
                        For Each sourceParams In sourceList
                            Select Case sourceParams.EditFlag
                                Case v74.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     v74.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     v74.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If editListMaxCount >= editListCountIndex Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed and the entry keeps its
                                    ' position in destList.
                                    ConvertItem(sourceParams, .Item(indexList(editListMaxCount)), oAppOption, IsMonochrome)
                                    editListMaxCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return editListMaxCount
        End Function
        ''' <summary>
        ''' ユーザー認証トラック設定から別のユーザー認証トラック設定への必要項目の変換
        ''' </summary>
        Public Shared Function ConvertItem(
                                    ByVal source As v74.Device.UserAuth.CTrackInfo,
                                    ByVal dest As v71.Device.UserAuth.CTrackInfo,
                                    ByVal oAppOption As CAppOption,
                                    ByVal IsMonochrome As Boolean) As v71.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves dest alone. Otherwise the given dest is
            ' updated in place and returned, or a new object is created when dest is Nothing.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New v71.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a newly built object, even when dest is
                ' reused, because Nothing is passed as its target. source.TrackSetting is
                ' dereferenced with no null check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is left as it was. Otherwise a
                ' new counter replaces it and each of the five lists is rebuilt from empty in
                ' source order, so entries from a reused dest do not survive.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v71.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        .TotalCounterList = New v71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New v71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New v71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New v71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New v71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is translated between the two enum types by the shared helper
                ' rather than assigned directly.
                .EditFlag = _V74toV71.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' ユーザー認証トラック設定パラメータから別のユーザー認証トラック設定パラメータへの必要項目の変換
        ''' </summary>
        Public Shared Function ConvertTrackSetting(
                                    ByVal source As v74.Device.UserAuth.Parameter.CTrackSetting,
                                    ByRef dest As v71.Device.UserAuth.Parameter.CTrackSetting,
                                    ByVal oAppOption As CAppOption,
                                    ByVal IsMonochrome As Boolean) As v71.Device.UserAuth.Parameter.CTrackSetting
            ' When dest is passed in, it is updated and the same reference is returned; because it
            ' is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then dest = New v71.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' Nested groups are written field by field into dest's existing sub-objects. So
                ' dest must already hold non-null TotalPrint, BwPrint, ColorPrint, ColorSend,
                ' BoxNumberLimit and FunctionLimit, and source the same groups, or a
                ' NullReferenceException is raised.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' Black-and-white and colour print limits are copied unchanged whatever
                ' IsMonochrome says; only the function permissions below are adjusted.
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over.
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

                    ' Because of AndAlso, oAppOption is read only when IsMonochrome is True, so it
                    ' may be Nothing for colour targets. For a monochrome target without the
                    ' BulkFunctionConvertTrueIsColor option, an "All" permission for copy, print
                    ' or print-send becomes "BlackOnly". For example, EnableCopy2 "All" gives
                    ' "BlackOnly", while any other value passes through unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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

                    ' Scan and fax-send permissions are copied as they are in every case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 種別別カウントパラメータから別の種別別カウントパラメータへの必要項目の変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(
                                        ByVal source As v74.Device.UserAuth.Parameter.CTypeCounter,
                                        ByRef dest As v71.Device.UserAuth.Parameter.CTypeCounter) As v71.Device.UserAuth.Parameter.CTypeCounter

            ' Only the counter type and count are copied. A passed dest is overwritten and
            ' returned, and a Nothing one is replaced by a new object.
            If dest Is Nothing Then dest = New v71.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' サイズ別カウントパラメータから別のサイズ別カウントパラメータへの必要項目の変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(
                                        ByVal source As v74.Device.UserAuth.Parameter.CSizeCounter,
                                        ByRef dest As v71.Device.UserAuth.Parameter.CSizeCounter) As v71.Device.UserAuth.Parameter.CSizeCounter

            ' Only the size code and count are copied, with the same rule for dest: overwritten
            ' when given, created when Nothing.
            If dest Is Nothing Then dest = New v71.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
