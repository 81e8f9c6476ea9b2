' Converts user-authentication tracking records from the V72 data model into the V67 model.
' CreateCollection builds a fresh V67 collection with one converted record per V72 item.
' MoveCollection instead overwrites existing V67 records marked Appended or Modified, pairing them
' in order with V72 items marked Registered, Modified or Deleted. ConvertItem copies one record,
' handing the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. On a monochrome target, unless BulkFunctionConvertTrueIsColor is set, the
' value "All" for copy, print and print-send limits becomes "BlackOnly".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports V4_67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V4_72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67.UserAuth
    Public Class CTrack

        ''' <summary>作成</summary>
        ''' <remarks>sourceListに対応するデータを新規作成する</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V4_72.Device.UserAuth.CTrackInfoCollection,
                                                oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As V4_67.Device.UserAuth.CTrackInfoCollection
            ' The result keeps the order of sourceList, one entry per source item.
            Dim destList As New V4_67.Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As V4_72.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new V67 record; a Nothing
                ' source item adds Nothing to the list.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>更新</summary>
        Public Shared Function MoveCollection(ByVal sourceList As V4_72.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As V4_67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer,
                                              oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As Integer

            Dim intIndex As Integer
            ' Grown one slot at a time with ReDim Preserve for each matching record; it stays
            ' Nothing when nothing matches, which is why the later loop is guarded by
            ' intListCount.
            Dim aryTargetIndex As Integer() = Nothing
            Dim intListCount As Integer = 0
            Dim intListIndex As Integer = 0

            ' 変更対象のListのIndexを退避
            With destList
                ' Nothing is collected unless intStartIndex is within the list, so a start beyond
                ' the last record leaves destList as it is and returns 0.
                If intStartIndex < .Count Then
                    ' Collects the positions of Appended or Modified records from intStartIndex
                    ' onward. Example: flags [Registered, Appended, Modified, Deleted] with start
                    ' 0 give aryTargetIndex = {1, 2} and intListCount = 2.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ReDim Preserve aryTargetIndex(intListCount)
                                aryTargetIndex(intListCount) = intIndex
                                intListCount = intListCount + 1
                        End Select
                    Next

                    If intListCount > 0 Then

                        ' sourceList is always walked from its first item, not from intStartIndex,
                        ' and the k-th qualifying source item fills the k-th collected target.
                        ' Example: source flags [Appended, Registered, Deleted, Modified] with
                        ' targets {1, 2}: Registered goes into dest(1), Deleted into dest(2), and
                        ' the loop stops at Modified.
                        For Each sourceItem As V4_72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Deleted
                                    ' Once every collected target has been filled, the remaining
                                    ' source items are ignored.
                                    If intListIndex >= intListCount Then Exit For
                                    ' The existing V67 record is updated in place, so the returned
                                    ' reference is not needed here.
                                    ConvertItem(sourceItem, destList.Item(aryTargetIndex(intListIndex)), oAppOption, IsMonochrome)
                                    intListIndex = intListIndex + 1
                            End Select
                        Next
                    End If
                End If

            End With

            ' The number of records overwritten; 0 when the start index is past the end or no
            ' target record was found.
            Return intListIndex

        End Function

        ''' <summary>個別変換</summary>
        Public Shared Function ConvertItem(ByVal source As V4_72.Device.UserAuth.CTrackInfo, ByVal dest As V4_67.Device.UserAuth.CTrackInfo,
                                           oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) _
                                            As V4_67.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New V4_67.Device.UserAuth.CTrackInfo
                End If

                With dest
                    ' Nothing is passed as dest, so TrackSetting is always replaced by a new
                    ' object, even when an existing record is being updated. source.TrackSetting
                    ' must not be Nothing, because ConvertTrackSetting reads its members directly.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                    ' Without a source counter, the counter already on dest is kept, so a reused
                    ' record retains its earlier counter values.
                    If Not source.TrackCounter Is Nothing Then
                        .TrackCounter = New V4_67.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            Dim sCount As Integer = 0
                            ' Each counter list is replaced by a new collection before filling, so
                            ' converting the same dest twice does not duplicate entries. Every
                            ' source counter list must be non-Nothing, since its Count is read.
                            .TotalCounterList = New V4_67.Device.UserAuth.Parameter.CTypeCounterCollection
                            For sCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(sCount), Nothing))
                            Next

                            .CopyCounterList = New V4_67.Device.UserAuth.Parameter.CTypeCounterCollection
                            For sCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(sCount), Nothing))
                            Next

                            .PrintCounterList = New V4_67.Device.UserAuth.Parameter.CTypeCounterCollection
                            For sCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(sCount), Nothing))
                            Next

                            .ScanFaxCounterList = New V4_67.Device.UserAuth.Parameter.CTypeCounterCollection
                            For sCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(sCount), Nothing))
                            Next

                            .TotalSizeCounterList = New V4_67.Device.UserAuth.Parameter.CSizeCounterCollection
                            For sCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(sCount), Nothing))
                            Next
                        End With
                    End If
                    ' The edit flag is mapped through CCommon.GetEditFlag, not assigned directly,
                    ' because it moves from the V72 enumeration to the V67 one.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    ' Carried across as is, so a pending counter clear requested in V72 is kept in
                    ' V67.
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With

                Return dest
            End If
        End Function

        ''' <summary>
        ''' CTrackSetting型コンバート
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V4_72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V4_67.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
                                                 As V4_67.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so when a new object is created here the caller's variable refers to
            ' it as well.
            If dest Is Nothing Then
                dest = New V4_67.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' These nested blocks write into sub-objects already on dest rather than replacing
                ' them, so each of them must exist on dest before this point.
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

                ' Only the IsSend flag of the colour-send setting is copied.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' both forms in V67 hold the source values.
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

                    ' Colour-capable limits are only downgraded on a monochrome target when the
                    ' option is False. Example: IsMonochrome True, option False and EnableCopy2
                    ' "All" give "BlackOnly", while any other value is copied unchanged; with the
                    ' option True, or on a colour target, all three values are copied as they are.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then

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

                    ' Scan and fax-send limits have no colour variant here and are copied
                    ' unchanged in every case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter型コンバート
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V4_72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4_67.Device.UserAuth.Parameter.CTypeCounter) _
                                            As V4_67.Device.UserAuth.Parameter.CTypeCounter

            ' Same ByRef creation rule as ConvertTrackSetting; ConvertItem always passes Nothing,
            ' so every counter entry is a new object.
            If dest Is Nothing Then
                dest = New V4_67.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' source must not be Nothing, since both of its members are read without a check.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounter型コンバート
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V4_72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4_67.Device.UserAuth.Parameter.CSizeCounter) _
                                            As V4_67.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V4_67.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Same rule as the type counter: the size code and its count are copied unchanged,
                ' and a Nothing source is not allowed.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
