' Converts user-auth track data from the V54 data objects into their V72 counterparts.
' CreateCollection builds a fresh V72 collection from every source item. MoveCollection instead
' writes converted items over chosen entries already in a V72 collection. Both go through
' ConvertItem, which builds the track setting with ConvertTrackSetting and rebuilds each counter
' list with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and
' only affects how ConvertTrackSetting copies three function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V54toV72.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so no state is kept between calls and every
    ''' conversion works solely on the objects passed in.
    ''' </summary>
    Public Class CTrack

#Region "Collection操作用関数"

        ''' <summary>
        ''' コレクションレベルの型変換
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <return>変換されたコレクション</return>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            ' The result is always a new collection in the same order as sourceList; an empty
            ' source gives an empty collection.
            Dim dataList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection()
            For Each sourceItem As DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
                Dim destItem As DataObjectV72.Device.UserAuth.CTrackInfo
                ' Passing Nothing as dest makes ConvertItem create a new item; a Nothing element
                ' in sourceList comes back as Nothing and is still added.
                destItem = ConvertItem(sourceItem, Nothing, IsMonochrome)
                dataList.Add(destItem)
            Next
            Return dataList
        End Function

#End Region

#Region "Item操作用関数"
        ''' <summary>
        ''' アイテムレベルの型変換
        ''' </summary>
        ''' <param name="source">変換元のコレクション</param>
        ''' <param name="dest">変換先のコレクション</param>
        ''' <return>変換結果</return>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, IsMonochrome As Boolean) As Integer
            ' iWork collects the indexes of destList slots that may be overwritten; it starts as
            ' Nothing and grows by one per match.
            Dim iWork As Integer() = Nothing
            Dim AddCount As Integer = 0
            ' destListCnt counts the source items already written, serves as the cursor into
            ' iWork, and is the return value.
            Dim destListCnt As Integer = 0

            ' When intStartIndex is at or past the end of destList, nothing is scanned or written
            ' and 0 is returned.
            If intStartIndex < destList.Count Then
                For intLoopIndex As Integer = intStartIndex To destList.Count - 1
                    ' Only slots flagged Appended or Registered qualify; other entries are skipped
                    ' and keep their content and position.
                    Select Case destList(intLoopIndex).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve with upper bound AddCount keeps the earlier indexes
                            ' and adds room for one more.
                            ReDim Preserve iWork(AddCount)
                            iWork(AddCount) = intLoopIndex
                            AddCount = AddCount + 1
                    End Select
                Next

                ' Example: destList has 5 entries, intStartIndex is 1, and entries 1 and 3 are
                ' Appended or Registered, so iWork is {1, 3}; with three Registered source items,
                ' the first two are written to destList(1) and destList(3), the third hits the
                ' Exit For, and the function returns 2.
                If AddCount > 0 Then
                    For Each sourceItem As DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with any other edit flag are passed over without using up a
                        ' slot.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is filled, so surplus source
                                ' items are dropped rather than appended.
                                If destListCnt >= AddCount Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' updates it in place and its return value is not needed; destList
                                ' itself is never replaced.
                                ConvertItem(sourceItem, destList(iWork(destListCnt)), IsMonochrome)
                                destListCnt = destListCnt + 1
                        End Select
                    Next
                End If
            End If

            ' The count tells the caller how many source items were placed, which can be fewer
            ' than the qualifying source items.
            Return destListCnt
        End Function

        ''' <summary>
        ''' アイテムレベルの型変換
        ''' </summary>
        ''' <param name="source">変換元のアイテム</param>
        ''' <param name="dest">変換先のアイテム</param>
        ''' <return>変換結果</return>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            ' With no dest a new item is built; otherwise the caller's object is modified and also
            ' returned.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
            With dest
                ' Nothing is passed for the setting, so a new V72 setting always replaces whatever
                ' TrackSetting dest held before.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter block, dest keeps its current TrackCounter
                ' unchanged.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i = 0
                        ' Each counter list is recreated rather than merged, so any earlier
                        ' counters in dest are discarded and the new list copies the source
                        ' entries by index, in the same order.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is translated between the two versions' enumerations through
                ' CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = DataConvertV72.UnityToUnity.V54toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アイテムレベルの型変換
        ''' </summary>
        ''' <param name="source">変換元のコレクション</param>
        ''' <param name="dest">変換先のコレクション</param>
        ''' <return>変換結果</return>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            ' source is dereferenced without a Nothing check, so the caller must supply a setting;
            ' ConvertItem passes source.TrackSetting as it is.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Sub-objects such as TotalPrint, BwPrint and FunctionLimit are filled field by
                ' field inside the objects dest already holds, rather than being replaced.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '★Color追加プロパティはUnityToUnityで初期化しない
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
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the V72 side receives the source values in both forms.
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
                    ' On a non-monochrome target the three values are copied verbatim.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'Mono Sop 場合"BlackOnly"をAllとして設定
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax permissions are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アイテムレベルの型変換
        ''' </summary>
        ''' <param name="source">変換元のコレクション</param>
        ''' <param name="dest">変換先のコレクション</param>
        ''' <return>変換結果</return>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            ' The two fields are copied into dest, which is created when it is Nothing; because
            ' dest is ByRef, a caller variable holding Nothing also receives the new object.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アイテムレベルの型変換
        ''' </summary>
        ''' <param name="source">変換元のコレクション</param>
        ''' <param name="dest">変換先のコレクション</param>
        ''' <return>変換結果</return>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                ' SizeCode and Count are copied as they are, with no translation between the
                ' versions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
