' Converts user-authentication records from the V7.4 data objects into the V6.1 ones.
' CreateCollection builds a new V6.1 collection with one freshly converted item per source item.
' MoveCollection instead writes converted items into free slots of an existing V6.1 collection.
' Both send each record through ConvertItem, which hands the settings to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. oAppOption is passed down
' only to choose the V6.1 values for the copy, print and print-send function limits; every method
' is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth

Namespace V74toV61.UserAuth
Public Class CUser
    ''' <summary>
    ''' Each source item gives one new V6.1 item, in source order, because ConvertItem gets Nothing
    ''' as dest and allocates the object itself. A Nothing element in sourceList makes ConvertItem
    ''' return Nothing, and that Nothing is added to destList as is.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As Device.UserAuth.CUserInfoCollection
        Dim destList As Device.UserAuth.CUserInfoCollection
        destList = New Device.UserAuth.CUserInfoCollection

        Dim sourceItem As DataObjectV74.Device.UserAuth.CUserInfo
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 指定してコレクション内に、入力電文的にコレクションから移動した項目を移動する
    ''' </summary>
    ''' <param name="sourceList">移動元</param>
    ''' <param name="destList">移動先</param>
    ''' <param name="intStartIndex">編集位置開始インデックス</param>
    ''' <returns>整合後の次の編集位置開始インデックス</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As Integer
        '空きを検索（リストの残りの項目が入力電文と同じかそれ以上であることが前提）
        Dim intEmptyIndex As Integer() = Nothing    '移動先の空きインデックス
        ' Number of free slots found; intEmptyIndex holds exactly this many entries, and stays
        ' Nothing when the count is 0.
        Dim intEmptyIndexCount As Integer = 0
        ' Counts the source items written into slots, and also serves as the cursor into
        ' intEmptyIndex.
        Dim intIndex As Integer = 0

        With destList
            '編集開始位置が最後の項目を超えていない場合
            If intStartIndex <= .Count - 1 Then
                '空きのインデックスを抽出
                For i As Integer = intStartIndex To .Count - 1
                    '空きの項目か判断
                    Select Case .Item(i).EditFlag
                        ' A slot counts as free when its V6.1 flag is Appended or Deleted; a slot
                        ' with any other flag is left untouched. For example, with intStartIndex 2
                        ' and flags Registered, Deleted, Modified, Appended at indexes 2 to 5, the
                        ' free list becomes {3, 5}.
                        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '追加削除

                            '空きインデックスの格納場所を拡張し、インデックスを格納
                            ReDim Preserve intEmptyIndex(intEmptyIndexCount)
                            ' ReDim Preserve grows the array by one element for each free slot and
                            ' keeps the earlier entries, so the list stays in ascending index
                            ' order.
                            intEmptyIndex(intEmptyIndexCount) = i
                            intEmptyIndexCount += 1
                    End Select
                Next

                '空きを検出できた場合
                If intEmptyIndexCount > 0 Then
                    '空きの数だけ項目を移動する
                    Dim sourceItem As DataObjectV74.Device.UserAuth.CUserInfo
                    For Each sourceItem In sourceList
                        Dim eFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
                        eFlag = sourceItem.EditFlag
                        ' Only source items flagged Registered or Modified are moved; items with
                        ' any other flag are skipped and use up no slot.
                        Select Case eFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Free slots are filled in ascending index order, one per
                                ' qualifying source item. Qualifying items beyond the last
                                ' slot are not converted.
                                If intIndex >= intEmptyIndexCount Then Exit For
                                ' The slot's existing object is filled in place, so destList
                                ' itself is never reassigned. Members that ConvertItem does not
                                ' set keep what the slot held before, such as UserAuthData for a
                                ' non-card user or AuthCounter when the source has none.
                                ConvertItem(sourceItem, .Item(intEmptyIndex(intIndex)), oAppOption)
                                intIndex += 1

                        End Select
                    Next
                End If
            End If
        End With

        ' This is the number of items written, not a position in destList. It is 0 when
        ' intStartIndex is past the last item, or when no slot is flagged Add or Delete.
        Return intIndex
    End Function
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
        ByVal dest As DataObjectV61.Device.UserAuth.CUserInfo, _
        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As DataObjectV61.Device.UserAuth.CUserInfo
        ' A missing source returns Nothing without creating or changing dest.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is given, that same object is filled and returned, which lets MoveCollection
        ' write into existing slots.
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.CUserInfo
        End If

        With dest
            ' AuthUserSetting is always replaced by a new object built from the source, so any
            ' settings already on dest are dropped. This must run before the card data and refer
            ' settings below, because they write into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth"; for any
                    ' other method, dest's UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data goes into the AuthUserSetting assigned above; writing it
                        ' before that assignment would lose it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'V6.1.0.0
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object is created instead of filling the existing one, so dest
                ' ends up with only the source's counter entries.
                .AuthCounter = New DataObjectV61.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer
                    i = 0
                    ' Each of the five lists is rebuilt by converting the source entries one by
                    ' one in the same order; the source lists are read without a null check.
                    .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next

                End With
            End If

            '#17380  カウンター設定(V6.1)の公開
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer level is copied here because ConvertAuthUserSetting does not carry
                ' ReferLicence over.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'V7.4.0.0 (#31158)
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' No group data is read from the source. Twenty entries, numbered "1" to "20" as
                ' strings, are appended to the list of the AuthUserSetting created above.
                For groupNo As Integer = 1 To 20
                    Dim oCUserReferLicenceGroup As New DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oCUserReferLicenceGroup.ReferGroupNo = groupNo.ToString
                    .ReferGroupList.Add(oCUserReferLicenceGroup)
                Next
            End With

            ' CCommon.GetEditFlag translates the V7.4 flag into the separate V6.1 enum type. In
            ' MoveCollection this overwrites the slot's Appended or Deleted flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' Copied as the last step; it does not depend on the counters converted above.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the per-user settings field by field. dest is ByRef, so when a variable holding
    ''' Nothing is passed, the caller's variable gets the new object too. The nested objects on both
    ''' source and dest (TotalPrint, BwPrint, FunctionLimit and the rest) are read and written
    ''' without null checks.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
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

            With .FunctionLimit
                'V6 機能ごとに項目が定義されているため、    IsEnable* を設定する
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                '          レジストリの内容に応じて機能を設定できない場合があるため追加
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                ' Only the copy, print and print-send limits go through the conversion that
                ' depends on oAppOption; the scan and fax-send values are copied unchanged.
                .EnableScan2 = source.FunctionLimit.EnableScan2    'V6.0.0.0
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2      'V6.0.0.0
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so both
            ' forms of the box limit in dest match the source.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' CTypeCounterをV6.1の電文に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換されたCTypeCounter</returns>
    Public Shared Function ConvertTypeCounter( _
    ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter _
    ) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        ' As in the other converters, a given dest is filled in place and returned. source must
        ' not be Nothing, since its members are read directly.
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        End If


        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' CSizeCounterをV6.1の電文に変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換されたCSizeCounter</returns>
    Public Shared Function ConvertSizeCounter( _
    ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter _
    ) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern for size counters: SizeCode and Count are copied unchanged into a new or
        ' given dest.
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        End If


        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function


End Class
End Namespace
