' Converts user-authentication track data from the V72 data objects into the V55 data objects.
' CreateCollection builds a new V55 collection by passing every source item through ConvertItem.
' MoveCollection instead overwrites V55 items that are already in the list and carry a Modified or
' Deleted flag. ConvertItem copies one track, hands its settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The application options and the
' IsMonochrome flag are passed unchanged down this chain and only affect the colour function
' limits in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V72toV55.UserAuth
    ''' <summary>
    ''' UserAuth情報(トラック)のデータ変換を行うためのCTrackクラスの定義を行います
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "overall convert"

        ''' <summary>
        ''' Passes Nothing as the destination, so ConvertItem creates a fresh V55 item for each
        ''' source item, keeping source order. An empty sourceList gives an empty collection, and a
        ''' Nothing source item adds the Nothing that ConvertItem returns.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV55.Device.UserAuth.CTrackInfoCollection
            For Each val As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(val, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Works in two passes: it first collects the indices of destination items from
        ''' intStartIndex onward that are flagged Modified or Deleted, then overwrites those items
        ''' in place from matching source items. It returns how many destination items were
        ''' overwritten. Example: destination flags Registered, Modified, Appended, Deleted with
        ''' start 0 give itemList = {1, 3}; source flags Appended, Modified, Registered then write
        ''' the Modified item into index 1 and the Registered item into index 3, returning 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim itemList As Integer() = Nothing
            Dim itemMax As Integer = 0
            Dim ctr As Integer = 0
            Dim i As Integer

            With destList
                ' Runs only when intStartIndex is below Count, so a start past the last index or
                ' an empty list writes nothing and returns 0.
                If intStartIndex < .Count Then
                    'index項目の確認
                    For i = intStartIndex To .Count - 1
                        ' Registered and Appended destination items are never collected, so this
                        ' method never overwrites them.
                        Select Case (.Item(i).EditFlag)
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '更新データの時
                                ReDim Preserve itemList(itemMax)
                                itemList(itemMax) = i
                                itemMax += 1
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                        End Select
                    Next
                    ' When no destination item is Modified or Deleted, the source list is not read
                    ' at all and the result is 0.
                    If itemMax > 0 Then
                        For Each val As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case (val.EditFlag)
                                ' Pairing is by position: the n-th source item with Read, Update
                                ' or Delete overwrites the n-th collected slot. Both lists must be
                                ' in the same order. Once all itemMax slots are filled, the remaining
                                ' such source items are not moved. Create sources are skipped.
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' This stops the loop before itemList(ctr) would index past
                                    ' the collected slots.
                                    If ctr >= itemMax Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' updates it in place and the returned reference is not
                                    ' needed.
                                    Call CTrack.ConvertItem(val, destList(itemList(ctr)), oAppOption, IsMonochrome)
                                    ctr += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' ctr counts only the source items that were actually written, so it is never larger
            ' than itemMax.
            Return ctr
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns it. When an existing dest is given, its EditFlag and
        ''' IsExecuteCounterClear are overwritten.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as the destination here, so TrackSetting is always replaced by
                ' a new object rather than updated in place. source.TrackSetting must not be
                ' Nothing, because ConvertTrackSetting reads its members directly.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, an existing dest keeps its previous TrackCounter
                ' unchanged rather than having it cleared.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim ctr As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch and copied entry
                        ' by entry in index order, so all five source lists must be non-Nothing.
                        ' An empty source list gives an empty destination list.
                        .TotalCounterList = New CTypeCounterCollection
                        For ctr = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(ctr), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For ctr = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(ctr), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For ctr = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(ctr), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For ctr = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ctr), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For ctr = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ctr), Nothing))
                        Next
                    End With
                End If
                ' The V72 edit flag is translated into the V55 enumeration by the shared helper
                ' rather than cast directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field one to one, except the copy, print and print-send limits,
        ''' which may be narrowed for monochrome targets. dest is ByRef, so a new object created
        ''' here is also handed back to the caller's variable. oAppOption is read only when
        ''' IsMonochrome is True, so it may be Nothing otherwise.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                '総印刷制限
                With .TotalPrint
                    ' These nested With blocks write into sub-objects that dest already holds, so
                    ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit
                    ' must exist on dest.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn 'True:制限する データの設定をそのままコピー
                End With

                'モノクロ印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With


                'Box保存制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '機能制限
                With .FunctionLimit
                    'Box制限
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    'USB保存制限
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'アドレス帳手入力制限
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    'WEBブラウザ制限
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'クライアントからの認証制限
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'モバイルプリント制限
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'USB読込制限
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    '▼ カラー制限
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        'モノクロ対応製品の場合、カラーの値がAllであればBlackOnlyに変換する
                        'コピー操作制限
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            ' Example: with IsMonochrome True and BulkFunctionConvertTrueIsColor
                            ' False, a source EnableCopy2 of "All" becomes "BlackOnly", while any
                            ' other value such as "BlackOnly" is copied unchanged. The same rule
                            ' applies to EnablePrint2 and EnablePrintSend2 below, but not to
                            ' EnableScan2 or EnableFaxSend2.
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'プリント操作制限
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'プリントファイル送信制限
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        'コピー操作制限
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        'プリント操作制限
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        'プリントファイル送信制限
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    '▲ カラー制限
                    'スキャン送信操作制限
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    'FAX送信操作制限
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing. ConvertItem
        ''' always passes Nothing, so every converted entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, the new object is also stored in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
