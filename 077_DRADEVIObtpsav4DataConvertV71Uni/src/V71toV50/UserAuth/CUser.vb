' Translates authenticated-user records from V71 data objects into V50 ones, either into a new
' collection or into reusable rows of an existing V50 collection. CreateCollection and
' MoveCollection pass each record to ConvertItem. ConvertItem builds the user settings through
' ConvertAuthUserSetting, copies card data only for card authentication, rebuilds the usage
' counters through ConvertTypeCounter and ConvertSizeCounter, and fills the reference-level and
' group settings. The app option is carried down to a shared helper that converts the
' print-related permissions. Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV50.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Convert CUserInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection _
                                                , oAppOption As CAppOption) _
                                                As DataObjectV50.Device.UserAuth.CUserInfoCollection
            ' Each source item becomes a new V50 record in source order. A Nothing item adds
            ' Nothing, because ConvertItem returns Nothing for it, and an empty source yields an
            ' empty collection.
            Dim destList As New DataObjectV50.Device.UserAuth.CUserInfoCollection
            For Each item As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' Move from UserInfoCollection list to existing items of UserInfoCollection list
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection _
                                              , intStartIndex As Integer _
                                              , oAppOption As CAppOption) As Integer
            Dim countUserNotAdded As Integer = 0
            ' arrAddableItems collects the destList indexes that may be overwritten and
            ' intAddableItems counts them. intDestCount counts the source items written, which is
            ' also the next slot to use and the return value.
            Dim arrAddableItems() As Integer = Nothing
            Dim intAddableItems As Integer = 0
            Dim intDestCount As Integer = 0

            With destList
                ' The slots are filled only when intStartIndex is at or below the last index. With Count
                ' 10 and start 3, indexes 3 to 9 are scanned. With start 10 or more, nothing is
                ' filled and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For indexNo As Integer = intStartIndex To (.Count - 1)
                        ' Here the reusable V50 rows are those flagged Appended or Modified, a
                        ' different pair from the one the track conversion uses; rows with other
                        ' flags are kept. Example: Count 5 and start 1, with row flags Appended,
                        ' NotRegistered, Modified, Appended, give slots 1, 3 and 4.
                        Select Case .Item(indexNo).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrAddableItems(intAddableItems)
                                arrAddableItems(intAddableItems) = indexNo
                                intAddableItems += 1
                        End Select
                    Next

                    If intAddableItems > 0 Then
                        ' Source items are paired in order with the collected slots. Items
                        ' flagged EMPTY, Added or NoDelete beyond intAddableItems are not written,
                        ' since each one takes the next slot index.
                        For Each item As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            ' Source items flagged V71 NotRegistered, Appended or Deleted are
                            ' written; others are skipped without using a slot. Continuing the
                            ' example, source flags Appended, Modified, NotRegistered, Deleted,
                            ' Appended write items 1, 3 and 4 to rows 1, 3 and 4. The fifth item
                            ' stops the loop, and 3 is returned.
                            Select Case item.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered _
                                    , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intDestCount >= intAddableItems Then Exit For
                                    ' The existing row object is updated in place, so its position
                                    ' stays the same; its AuthUserSetting is replaced by a newly
                                    ' built object.
                                    ConvertItem(item, .Item(arrAddableItems(intDestCount)), oAppOption)
                                    intDestCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is also 0 when no row qualifies as a slot or no source item has a
            ' qualifying flag.
            Return intDestCount
        End Function

        ''' <summary>
        ''' Convert UserInfo
        ''' </summary>
        Public Overloads Shared Function ConvertItem(source As DataObjectV71.Device.UserAuth.CUserInfo _
                                            , dest As DataObjectV50.Device.UserAuth.CUserInfo _
                                            , oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves any passed dest untouched. Otherwise
            ' dest, whether new or given, is updated and returned.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo
            End If

            With dest
                ' The settings object is rebuilt first because the card-data copy and the
                ' reference settings below write into dest.AuthUserSetting; assigning it
                ' afterwards would discard those values. source.AuthUserSetting must be non-null.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' User authentication data is copied only for the CardAuth method, into
                        ' the UserAuthData object dest already holds, which is not created here.
                        ' For any other method, or when the source data is Nothing,
                        ' dest.UserAuthData keeps what it had. The card data on the settings is
                        ' copied under the same condition, because ConvertAuthUserSetting does not
                        ' copy it.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counters, the existing AuthCounter on dest stays;
                ' otherwise a new one replaces it, so no old counter entries survive.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        Dim index As Integer
                        index = 0
                        '--for TotalCounterList
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists on the source must be non-null. Entries
                        ' are converted one by one in index order, keeping their count and order.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        '--for CopyCounterList
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        '--for PrintCounterList
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        '--for ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        '--for TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With

                End If

                ' The reference-level values are copied here because ConvertAuthUserSetting does
                ' not copy them. They go into the sub-objects of the settings object built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ReferLicenceGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim index As Integer
                    ' The group list is not taken from the source. Twenty new groups numbered "1"
                    ' to "20" are added to whatever the list of the new settings object already
                    ' holds.
                    For index = 1 To 20
                        ReferLicenceGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferLicenceGroup.ReferGroupNo = index.ToString()
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With
                ' The V71 edit flag is translated to the V50 enum through the shared helper rather
                ' than copied, while the counter-clear flag is copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert AuthUserSetting
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' Copies a V71 user settings object into a V50 one, creating the V50 object when dest
            ' is Nothing; because dest is ByRef, a variable passed by the caller also receives it.
            ' source and its sub-objects must be non-null, and the nested With blocks write into
            ' sub-objects that dest already holds. Card data and reference settings are not copied
            ' here.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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

                '--for TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '--for BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '--for ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '--for ColorSend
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
                    ' The copy, print and print-send permissions go through the shared conversion
                    ' helper with the app option, and no monochrome flag takes part in this path.
                    ' All other permissions in this block are copied unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV71toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV71toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV71toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    .EnableFileUpload = source.FunctionLimit.EnableFileUpload
                    .EnableFileDownload = source.FunctionLimit.EnableFileDownload
                End With

                '--for BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert TypeCounter(CTypeCounter)
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count, creating dest when it is Nothing. ConvertItem
            ' always passes Nothing, so each entry becomes a new object.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Convert SizeCounter(CSizeCounter)
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Uses the same pattern for the size code and count; the source entry must be
            ' non-null.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
