' Converts V72 user-authentication records into V66 user objects. CreateCollection builds a new
' V66 list from every source user. MoveCollection instead writes into existing Deleted or Appended
' slots of a V66 list. Both rely on ConvertItem, which builds each user's setting with
' ConvertAuthUserSetting and rebuilds its counter lists item by item with ConvertTypeCounter and
' ConvertSizeCounter. The V72 edit flag and three print-related function limits are mapped through
' the shared CCommon helpers; the option object is passed down only for that print-limit mapping.
Namespace V72toV66.UserAuth
Public Class CUser

    ''' <summary>
    ''' Builds a new V66 collection in source order, one entry per source item, whatever its edit
    ''' flag.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection

        ' Passing Nothing as the target makes ConvertItem create a fresh V66 user each time; a
        ' Nothing source item makes ConvertItem return Nothing, and that value is what gets passed
        ' to Add.
        For Each oItem As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
            '-------- 2018.06.15 --------
            destList.Add(ConvertItem(oItem, Nothing, oAppOption))
            '-------- 2018.06.15 --------
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Converts changed source users into reusable slots of an existing V66 list and returns how
    ''' many slots were written. Example: with five items, intStartIndex 1 and flags Modified,
    ''' Deleted, Appended, None at indexes 1 to 4, the slots are {2, 3}; source users flagged
    ''' Modified, None, Appended, Modified put the first Modified into slot 2 and the Appended into
    ''' slot 3, and the loop stops with 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim aryIndex() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intCount2 As Integer = 0
        Dim intCnt As Integer
        Dim objDst As DataObjectV66.Device.UserAuth.CUserInfoCollection

        objDst = destList
        ' Nothing is written and 0 is returned when intStartIndex is beyond the last index of
        ' destList.
        If intStartIndex >= objDst.Count Then Return intCount2

        ' Only items at or after intStartIndex whose flag is Deleted or Appended become slots, in
        ' ascending index order.
        For intCnt = intStartIndex To objDst.Count - 1
            Select Case objDst.Item(intCnt).EditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' The array grows by one per match, so its length always equals intCount.
                    ReDim Preserve aryIndex(intCount)
                    aryIndex(intCount) = intCnt
                    intCount += 1
            End Select
        Next intCnt

        If intCount > 0 Then
            ' Source users flagged neither Modified nor Appended are skipped and use up no slot.
            For Each oItem As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                Select Case oItem.EditFlag
                    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' Stops once every collected slot is filled; any further changed source
                        ' users are not written.
                        If intCount2 >= intCount Then Exit For
                        ' Converts into the existing slot object in place; the slot keeps its
                        ' identity, but ConvertItem replaces its setting and counter objects.
                        Call ConvertItem(oItem, objDst.Item(aryIndex(intCount2)), oAppOption)
                        intCount2 += 1
                End Select
            Next
        End If

        ' Clears only the local alias; the caller's destList is unaffected.
        objDst = Nothing

        Return intCount2

    End Function


    ''' <summary>
    ''' Fills dest, or a new V66 user when dest is Nothing, and returns it; a Nothing source returns
    ''' Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.CUserInfo
        '-------- 2018.06.15 --------
        'Get Return
        Dim returnObj As DataObjectV66.Device.UserAuth.CUserInfo
        '-------- 2018.06.15 --------

        If source Is Nothing Then
            returnObj = Nothing
        Else
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CUserInfo

            With dest

                ' Always assigns a freshly built setting instead of updating the one dest already
                ' holds, so later writes through .AuthUserSetting go to this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the "CardAuth" method; for any other method
                        ' the existing UserAuthData of dest is left as it was.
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

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one; when the source has no
                    ' counter, the existing counter of dest is kept.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        '-------- 2018.06.15 --------
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt in source order with new items, so the source lists
                        ' must not be Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        '-------- 2018.06.15 --------
                        '-------- 2018.06.15 --------
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        '-------- 2018.06.15 --------
                        '-------- 2018.06.15 --------
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        '-------- 2018.06.15 --------
                        '-------- 2018.06.15 --------
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '-------- 2018.06.15 --------

                        '-------- 2018.06.15 --------
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use a separate converter that carries the size code
                        ' instead of the counter type.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                        '-------- 2018.06.15 --------
                    End With
                End If

                ' Refer level settings are copied here rather than in ConvertAuthUserSetting, so
                ' they depend on the ReferLicence objects of the new setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim tmp As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' The group numbers are the strings "1" to "20", independent of the source; no
                    ' group data comes from the V72 user.
                    For i As Integer = 1 To 20    ' max 20.
                        tmp = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        tmp.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(tmp)
                    Next
                End With

                ' The edit flag is mapped through CCommon instead of copied, since the V72 and V66
                ' flags are different enum types.
                .EditFlag = DataConvertV72.UnityToUnity.V72toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            returnObj = dest
        End If
        Return returnObj
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a Nothing argument is replaced by a new object that both the caller's
    ''' variable and the return value reference. The source and each nested source object are read
    ''' without checks, so they must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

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

            ' Total print has no IsPrint flag, unlike the black-and-white and colour print limits
            ' below.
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

            .ColorSend.IsSend = source.ColorSend.IsSend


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
                ' Copy, print and print-send limits go through the print-limit mapping with the
                ' application options; the scan and fax-send limits below are copied unchanged.
                .EnableCopy2 = DataConvertV72.UnityToUnity.V72toV66.Common.CCommon.ConvertFunctionLimitV72toV66forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = DataConvertV72.UnityToUnity.V72toV66.Common.CCommon.ConvertFunctionLimitV72toV66forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = DataConvertV72.UnityToUnity.V72toV66.Common.CCommon.ConvertFunctionLimitV72toV66forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over as
            ' they are.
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
    ''' Copies the counter type and count into dest, creating it when Nothing, and returns the same
    ''' object; ConvertItem always passes Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code; with Nothing as dest, each call
    ''' returns a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest

    End Function

End Class
End Namespace
