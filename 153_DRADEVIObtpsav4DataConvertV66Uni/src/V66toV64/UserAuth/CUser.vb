' Converts V66 user-authentication records into V64 objects. CreateCollection builds a new V64
' collection from every source item, while MoveCollection writes source data into existing
' destination items flagged Modified or Deleted. Both send each record through ConvertItem, which
' fills the settings through ConvertAuthUserSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. ConvertItem, ConvertAuthUserSetting,
' ConvertTypeCounter and ConvertSizeCounter each create their destination when given Nothing,
' otherwise fill the object passed in, and return it. No state is kept between calls.
Namespace V66toV64.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Passing Nothing as the destination makes ConvertItem allocate a fresh V64 item for every
        ''' source item, so the result has the same count and order as sourceList. An empty source
        ''' gives an empty collection. A Nothing source item makes ConvertItem return Nothing, and
        ''' that Nothing is passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection _
                                   , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo

                destItem = ConvertItem(sourceItem, Nothing, oAppOption)

                destList.Add(destItem)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination slots were overwritten. destList is never reassigned; its
        ''' items are changed in place. Example: destList has 5 items, intStartIndex is 2, and items
        ''' 2 and 4 are Modified or Deleted, so UpdateList becomes {2, 4}. If the source holds three
        ''' Registered or Modified items, the first two are written into items 2 and 4, the loop
        ''' stops at the third, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection _
                                             , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' Grows by one entry per matching slot through ReDim Preserve. It stays Nothing when
            ' nothing matched, which is why it is read only when intCount > 0.
            Dim UpdateList() As Integer = Nothing
            Dim intCount As Integer
            ' Serves both as the next position in UpdateList and as the function's return value.
            Dim intStartIndexList As Integer = 0
            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo

            intCount = 0
            With destList
                '開始インデックス以降に更新(EditFlag=Update)データが存在すれば、
                '更新データのみコレクションを更新して戻す
                If intStartIndex <= (.Count - 1) Then
                    ' Runs only when intStartIndex is inside the collection. A start index past
                    ' the last item leaves destList untouched and the function returns 0.
                    For i = intStartIndex To (.Count - 1) Step 1
                        ' Destination items with any other flag are skipped and never receive
                        ' source data.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve UpdateList(intCount)
                                UpdateList(intCount) = i
                                intCount = intCount + 1
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Source items are matched to the collected slots by position, not by key:
                        ' the n-th source item flagged None, Modify or Others overwrites the n-th
                        ' slot. Once every slot is filled, the remaining items are not moved.
                        For Each sourceItem In sourceList
                            ' Source items with any other flag are skipped without using up a
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Checked before converting, so UpdateList is never indexed
                                    ' past its last entry.
                                    If intStartIndexList >= intCount Then Exit For
                                    ' The destination item is not Nothing, so ConvertItem fills
                                    ' that object in place and its return value is not needed.
                                    ' ConvertItem also overwrites the item's EditFlag with the
                                    ' mapped source flag, so a slot that was Deleted takes the
                                    ' flag of the source item written into it.
                                    ConvertItem(sourceItem, .Item(UpdateList(intStartIndexList)), oAppOption)
                                    intStartIndexList = intStartIndexList + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intStartIndexList

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source before touching dest. Otherwise it fills dest, or a
        ''' new item when dest is Nothing. Fields whose source part is absent or does not match a
        ''' condition keep their existing values in dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo _
                                         , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo _
                                         , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo

            Dim i As Integer
            Dim intNo As Integer
            Dim dataItemReferGroupList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nothing is passed as the destination, so a new AuthUserSetting always replaces
                ' whatever dest held. The card data and refer-licence steps below write into this
                ' new object, so they must come after this line.
                .AuthUserSetting = UserAuth.CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only when the method string equals "CardAuth".
                        ' For any other method, dest.UserAuthData keeps its previous values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Writes onto the AuthUserSetting created above. If this ran before
                            ' that assignment, the value would be lost when the setting is
                            ' replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' A new AuthCounter is created only when the source has one. When the source has
                ' none, dest keeps any AuthCounter it already had.
                If source.AuthCounter Is Nothing = False Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' TotalCounterList を変換
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' With a count of 0, the loop runs from 0 to -1 and adds nothing, leaving
                        ' an empty list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        ' CopyCounterList を変換
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        ' PrintCounterList を変換
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        ' ScanFaxCounterList を変換
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' TotalSizeCounterList を変換
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(UserAuth.CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 entries numbered "1" through "20" as strings, with only ReferGroupNo
                    ' set. No group data is read from the source. The entries are added to
                    ' whatever list the new AuthUserSetting already holds.
                    For intNo = 1 To 20 Step 1
                        dataItemReferGroupList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        dataItemReferGroupList.ReferGroupNo = intNo.ToString
                        .ReferGroupList.Add(dataItemReferGroupList)
                    Next
                End With

                ' The V66 and V64 edit flags are different enum types, so the value goes through
                ' CCommon.GetEditFlag rather than being assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller that passes a Nothing variable gets that variable set to
        ''' the new object. ConvertItem passes the literal Nothing, so there the result arrives only
        ''' through the return value. The nested groups (TotalPrint, BwPrint and the others) are
        ''' updated field by field inside dest, not replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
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

                    ' Only these three print-related limits are mapped through CCommon with
                    ' oAppOption. This is the only place in the conversion chain that reads
                    ' oAppOption; EnableScan2 and EnableFaxSend2 are copied unchanged.
                    .EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common.CCommon.ConvertFunctionLimitV66toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common.CCommon.ConvertFunctionLimitV66toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common.CCommon.ConvertFunctionLimitV66toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both pairs of fields are copied: IsLimitOn with Limit, and LimitOn with
                ' LimitValue.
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
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing. ConvertItem
        ''' passes Nothing, so every list entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but copies SizeCode and Count for size-based
        ''' counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
