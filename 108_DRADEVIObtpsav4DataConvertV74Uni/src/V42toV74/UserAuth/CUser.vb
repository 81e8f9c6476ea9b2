' Converts V42 user-authentication records into V74 records. CreateCollection builds a new V74
' collection from fresh items. MoveCollection instead writes source items into existing
' destination entries flagged Appended or Modified, from a start index on. Both go through
' ConvertItem. ConvertItem rebuilds the auth user setting with ConvertAuthUserSetting, copies card
' data only for card authentication, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and adds twenty refer groups. The oAppOption passed in at the top travels
' down to ConvertAuthUserSetting, where it picks colour or black-only values for the function
' limits.
Namespace V42toV74.UserAuth
Public Class CUser
    ''' <summary>
    ''' Every source item is converted, whatever its EditFlag, into a new V74 object because Nothing
    ''' is passed as dest. An empty source gives an empty collection, and a Nothing item adds
    ''' Nothing, since ConvertItem returns it unchanged.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection()
        For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            oDest.Add(ConvertItem(oSource, Nothing, oAppOption))
        Next
        Return oDest
    End Function

    ''' <summary>
    ''' Overwrites destination items in place rather than adding any, and returns how many were
    ''' converted. Example: intStartIndex 1 with destination flags Appended, Modified, Registered,
    ''' Appended gives slots 1 and 3. If the source flags are Registered, Deleted, Appended,
    ''' Modified, the first item goes to slot 1 and the third to slot 3, the loop ends at the
    ''' fourth, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim sourceEditFlagList As Integer() = Nothing
        Dim listCounter As Integer = 0
        Dim myCount As Integer = 0
        Dim destIndex As Integer
        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= destList.Count - 1 Then
            ' The scan starts at intStartIndex, so qualifying entries before it are never reused.
            For destIndex = intStartIndex To destList.Count - 1
                Select Case destList(destIndex).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array starts as Nothing and grows by one per hit, so listCounter is
                        ' always its length.
                        ReDim Preserve sourceEditFlagList(listCounter)
                        sourceEditFlagList(listCounter) = destIndex
                        listCounter += 1 'indexの項目を入れる
                End Select
            Next

            If listCounter > 0 Then
                ' Source items flagged View, Add or Update pair in order with the collected
                ' positions, so the first such item goes to the first Add or Update item. Other
                ' flags are skipped and use no position. Qualifying items beyond the last slot
                ' are not converted.
                For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                    Select Case oSource.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered _
                         , DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended _
                         , DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Once every collected slot has been filled, the remaining source
                            ' items are left unconverted.
                            If myCount >= listCounter Then Exit For
                            ' The return value is ignored because ConvertItem writes into the
                            ' existing destination object it is given.
                            ConvertItem(oSource, destList(sourceEditFlagList(myCount)), oAppOption)
                            myCount += 1
                    End Select
                Next
            End If
        End If

        ' This is 0 when no destination slot qualified.
        Return myCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source and creates a new destination when dest is Nothing.
    ''' AuthUserSetting is assigned first because the card data and refer-licence steps below write
    ''' into dest.AuthUserSetting, so they must reach the new object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo()

        With dest
            ' Nothing is passed as dest, so any setting the destination already held is replaced
            ' by a new one.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                ' This writes into the UserAuthData object the destination already holds; no new
                ' one is created here.
                With .UserAuthData
                    ' The fields are copied only when the method is exactly "CardAuth". Otherwise
                    ' the destination's UserAuthData keeps its previous values.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here instead of in ConvertAuthUserSetting, so it
                        ' carries over only for card authentication.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' A source without counters leaves the destination's AuthCounter untouched.
                ' Otherwise a new counter object replaces it, and each list below is rebuilt from
                ' new items.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim myCount As Integer = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For myCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(myCount), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For myCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(myCount), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For myCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(myCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For myCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(myCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For myCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(myCount), Nothing))
                    Next
                End With
            End If

            ' ConvertAuthUserSetting does not copy ReferLicence, so the level settings are copied
            ' here into the new setting object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim RefGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Twenty groups numbered "1" to "20" are appended with no data taken from the
                ' source. Any entries already in ReferGroupList stay in front of them.
                For intGroup As Integer = 1 To 20
                    RefGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    RefGroup.ReferGroupNo = intGroup.ToString
                    .ReferGroupList.Add(RefGroup)
                Next
            End With
            ' The V42 flag value is mapped to the V74 enum through the shared helper rather than
            ' copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a newly created object also reaches the caller's variable. source is
    ''' read without a null check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting()

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password

            'AuthDataは別途シリアライズ 1.5.AuthUserSettingの構成変更 SC-E-StartPrint-003
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop
            ' SC-E-SyncTrack-001 2014-05-07 start.
            If Not (String.IsNullOrEmpty(.TrackName)) Then
                ' This is derived from the TrackName just copied: a non-empty name gives "On", and
                ' Nothing or "" gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            ' SC-E-SyncTrack-001 2014-05-07 end.
            ' 1.11.FunctionLimitの構成変更 SC-E-PM-002
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                ' v3
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                ' v4
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' V42 2014.08.22
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' V42
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' The five string settings below follow one rule. A False flag gives "Off". A True
                ' flag gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                ' otherwise; for example, IsEnablePrint True with the option False gives
                ' EnablePrint2 "BlackOnly". oAppOption is read only when a flag is True.
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            '1.1.TotalPrintの構成変更 SC-E-ChkUsrPrn-001
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' 1.2.BwPrintの構成変更 SC-E-ChkUsrPrn-002
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' 1.3.ColorPrintの構成変更 SC-E-ChkUsrPrn-002
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' 1.4.ColorSendの構成変更 SC-E-ChkUsrPrn-002
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so either
            ' form is available downstream.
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
    ''' Creates the destination when it is Nothing and copies the counter type and count. Because
    ''' dest is ByRef, the caller's variable receives a created object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function


    ''' <summary>
    ''' Creates the destination when it is Nothing and copies the size code and count, just as
    ''' ConvertTypeCounter does for type counters.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
