' Converts V71 track records into V64 ones, either into a fresh collection or by writing into
' selected slots of an existing V64 collection. CreateCollection and MoveCollection both go
' through ConvertItem. ConvertItem builds the track setting through ConvertTrackSetting and the
' counter lists through ConvertTypeCounter and ConvertSizeCounter. The caller's CAppOption and
' IsMonochrome flag are passed down unchanged and used only in ConvertTrackSetting, where a
' monochrome target can narrow "All" copy and print permissions to "BlackOnly". Edit flags are
' mapped through the shared CCommon.GetEditFlag.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV64.UserAuth
    Public Class CTrack

#Region "追加・削除したコレクションを変換し、再格納する"

        ''' <summary>
        ''' 追加したコレクションを作成する
        ''' </summary>
        ''' <returns>追加したコレクション</returns>
        Public Overloads Shared Function CreateCollection(sourceList As V71.Device.UserAuth.CTrackInfoCollection, _
                                                          oAppOption As CAppOption, IsMonochrome As Boolean) As V64.Device.UserAuth.CTrackInfoCollection

            Dim destList As New V64.Device.UserAuth.CTrackInfoCollection

            ' Each source record is converted into a new V64 object, in source order, so the
            ' result has as many entries as sourceList. A Nothing record yields a Nothing result,
            ' which is still passed to Add.
            For Each item As V71.Device.UserAuth.CTrackInfo In sourceList
                Call destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 追加・削除したコレクションを変換し、再格納する
        ''' </summary>
        ''' <returns>変換したコレクション数</returns>
        Public Overloads Shared Function MoveCollection(sourceList As V71.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As V64.Device.UserAuth.CTrackInfoCollection, _
                                                        intStartIndex As Integer, _
                                                        oAppOption As CAppOption, _
                                                        IsMonochrome As Boolean) As Integer

            ' Works in two passes. The first collects the indices of dest items, from
            ' intStartIndex onward, that can be overwritten. The second converts qualifying source
            ' records, in order, into those items until the slots run out.
            Dim index As Integer
            Dim count As Integer
            Dim arrInfo() As Integer = Nothing

            count = 0
            Dim sourceIndex As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' 保留中のIndexコレクションを作成する
                    For index = intStartIndex To .Count - 1
                        ' Only an exact Appended or Modified flag makes an item a slot; any other
                        ' flag value leaves the item untouched and out of the slot list.
                        Select Case .Item(index).EditFlag
                            Case V64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V64.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' ReDim Preserve grows the slot array by one element and keeps the
                                ' earlier indices, so arrInfo(0 to count-1) holds the slot indices
                                ' in ascending order.
                                ReDim Preserve arrInfo(count)
                                arrInfo(count) = index
                                count = count + 1

                        End Select
                    Next

                    ' With no slots, sourceList is not read and 0 is returned.
                    If count > 0 Then
                        ' コレクションを変換する
                        For Each item As V71.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                ' The third case is the bitwise combination of Deleted and
                                ' Appended, so a record carrying both flags also matches; records
                                ' with any other flag are skipped and use no slot.
                                Case V71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     V71.Device.Common.CEnumDefine.EEditFlag.Deleted Or V71.Device.Common.CEnumDefine.EEditFlag.Appended


                                    ' Stops as soon as every slot has been filled, so extra
                                    ' matching source records are ignored.
                                    If sourceIndex >= count Then Exit For
                                    ' ConvertItem fills the existing dest item in place, so the
                                    ' item keeps its position in destList, and the return value is
                                    ' not needed.
                                    Call ConvertItem(item, .Item(arrInfo(sourceIndex)), oAppOption, IsMonochrome)
                                    sourceIndex = sourceIndex + 1

                            End Select
                        Next

                    End If

                End If

            End With
            ' Worked example: dest has 5 items, intStartIndex is 2, and the flags at 2 to 4 are
            ' Appended, Registered, Modified, giving slots {2, 4}. Source flags Registered,
            ' Appended, Deleted write the first record into item 2 and the third into item 4, and
            ' 2 is returned.
            Return sourceIndex
        End Function
#End Region

        ' 同じパラメタなのにデータ構成が異なる場合、またどうしても変換し
        ' にくい場合はソース型をそのままにし、ディストのみ変換する(UnityV2Common.CNetworkPrint.ConvertNetworkPrintSettingParameter参照）

        '======================================================================================

        ''' <summary>
        ''' 個別アイテムを変換する
        ''' </summary>
        '''<param name="source">ソースオブジェクト(V6.9)</param>
        '''<param name="dest">格納先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(source As V71.Device.UserAuth.CTrackInfo, _
                                                     dest As V64.Device.UserAuth.CTrackInfo, _
                                                     oAppOption As CAppOption, _
                                                     IsMonochrome As Boolean) As V64.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves dest as it was.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is passed ByVal here, so a new object made on this line reaches the caller only
            ' through the return value.
            If dest Is Nothing Then dest = New V64.Device.UserAuth.CTrackInfo()

            Dim index As Integer
            With dest
                ' TrackSetting is always replaced by a new object built from the source, because
                ' dest:=Nothing is passed; whatever TrackSetting dest held is discarded.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, dest:=Nothing, _
                                                    oAppOption:=oAppOption, _
                                                    IsMonochrome:=IsMonochrome) '2018/02/21 #1256 add

                ' When the source has no counter, dest keeps its existing TrackCounter. When it
                ' has one, a new counter with new lists replaces it, so old counts never mix with
                ' converted ones.
                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New V64.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        index = 0

                        .TotalCounterList = New V64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter list is copied element by element, in source order, into a
                        ' new collection; an empty source list leaves the new list empty.
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), dest:=Nothing))
                        Next

                        .CopyCounterList = New V64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), dest:=Nothing))
                        Next

                        .PrintCounterList = New V64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), dest:=Nothing))
                        Next

                        .ScanFaxCounterList = New V64.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), dest:=Nothing))
                        Next

                        .TotalSizeCounterList = New V64.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), dest:=Nothing))
                        Next

                    End With
                End If

                ' The edit flag is mapped by the shared helper rather than assigned directly,
                ' because the V71 and V64 flag enums are distinct types.
                .EditFlag = UnityToUnity.V71toV64.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        '======================================================================================

        ''' <summary>
        ''' 個別アイテムを変換する(CTrackSetting)
        ''' </summary>
        '''<param name="source">ソースオブジェクト(V6.9)</param>
        '''<param name="dest">格納先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTrackSetting(source As V71.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As V64.Device.UserAuth.Parameter.CTrackSetting, _
                                                    oAppOption As CAppOption, _
                                                    IsMonochrome As Boolean) As V64.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a new object created when it is Nothing is also written back to
            ' the caller's variable. The plain fields and the print, send and box limits below are
            ' copied without change.
            If dest Is Nothing Then dest = New V64.Device.UserAuth.Parameter.CTrackSetting()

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

                    ' AndAlso means oAppOption is read only when IsMonochrome is True, so a
                    ' Nothing option is tolerated for colour targets. The narrowing applies only
                    ' when the target is monochrome and BulkFunctionConvertTrueIsColor is False.
                    If IsMonochrome AndAlso _
                        oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        'Monochrome

                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Example: on a monochrome target with the option False, EnableCopy2
                            ' "All" becomes "BlackOnly", while "Off" or "BlackOnly" pass through
                            ' unchanged; print and print send follow the same rule.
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
                        '外部アプリケーション指定が True (Polarisは"なし"が選択できないのでここに来る）

                        '  または
                        'Full color

                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    End If
                    ' Scan and fax permissions get no colour handling and are copied as they are
                    ' in both branches.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        '======================================================================================

        ''' <summary>
        ''' 個別アイテムを変換する(CTypeCounter)
        ''' </summary>
        '''<param name="source">ソースオブジェクト(V6.9)</param>
        '''<param name="dest">格納先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(source As V71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V64.Device.UserAuth.Parameter.CTypeCounter) As V64.Device.UserAuth.Parameter.CTypeCounter
            '============================================
            'ID:20110351

            If dest Is Nothing Then dest = New V64.Device.UserAuth.Parameter.CTypeCounter()

            ' dest is ByRef, so a counter created when it is Nothing is written back to the caller
            ' as well as returned; only the counter type and count are carried.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        Public Shared Function ConvertSizeCounter(source As V71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V64.Device.UserAuth.Parameter.CSizeCounter) As V64.Device.UserAuth.Parameter.CSizeCounter
            '============================================
            'ID:20110351

            If dest Is Nothing Then dest = New V64.Device.UserAuth.Parameter.CSizeCounter()

            ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
        '======================================================================================

    End Class
End Namespace
