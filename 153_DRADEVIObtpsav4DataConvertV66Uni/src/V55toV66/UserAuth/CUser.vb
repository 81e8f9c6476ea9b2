' Converts user-authentication records from the V55 data objects into their V66 equivalents.
' CreateCollection builds a fresh V66 list from a V55 list. MoveCollection writes V55 users over
' selected items already in a V66 list. Both route each user through ConvertItem. ConvertItem in
' turn uses ConvertAuthUserSetting for the account settings, and ConvertTypeCounter and
' ConvertSizeCounter for the usage counters. IsMonochrome travels down this chain to
' ConvertAuthUserSetting, where it changes how colour-dependent permissions are carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V55toV66.UserAuth
''' <summary>
''' Holds only shared functions and keeps no state of its own, so the conversions can be called in
''' any order.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Every source user is converted, whatever its EditFlag, and the destination keeps the source
    ''' order. Passing Nothing as dest makes ConvertItem allocate a new V66 user for each entry.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection
        For Each User As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(User, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Reuses destination slots instead of adding new items. Dest items from intStartIndex onward
    ''' whose flag is Registered or Deleted are overwritten, in order, by source users flagged
    ''' Appended, Registered or Modified. The return value is how many slots were filled. It is 0
    ''' when intStartIndex is past the end or no slot qualifies.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                          intStartIndex As Integer, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer
        Dim intIndex, intPos, intCount As Integer
        Dim intAccount() As Integer = Nothing
        intCount = 0
        intPos = 0

        With destList
            If intStartIndex > .Count - 1 Then
                Return intPos
            End If
            ' Example: dest has 5 items, intStartIndex is 1, and items 1 to 4 are flagged
            ' Registered, Appended, Deleted, Registered. The loop records slots 1, 3 and 4, so
            ' intCount becomes 3.
            For intIndex = intStartIndex To .Count - 1
                Select Case .Item(intIndex).EditFlag
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case Else
                        Continue For
                End Select
                ' The slot array grows by one element per qualifying item, so it ends up exactly
                ' intCount long.
                ReDim Preserve intAccount(intCount)
                intAccount(intCount) = intIndex
                intCount += 1
            Next
            If intCount <= 0 Then
                Return intPos
            End If
            ' Source users with any other flag are skipped and do not use up a slot.
            For Each User As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                Select Case User.EditFlag
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' Once every recorded slot is filled, remaining eligible users are ignored. In the
                ' example, a fourth eligible user stops the loop and the function returns 3.
                If intPos >= intCount Then Exit For
                ' The return value is discarded because ConvertItem writes into the existing dest
                ' item that it receives. Its AuthUserSetting is still replaced by a new object.
                ConvertItem(User, .Item(intAccount(intPos)), oAppOption, IsMonochrome)
                intPos += 1
            Next
        End With
        Return intPos
    End Function

    ''' <summary>
    ''' Fills dest, or a new V66 user when dest is Nothing, from source and returns that object.
    ''' Passing Nothing as source returns Nothing and changes nothing.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV55.Device.UserAuth.CUserInfo, _
                                       dest As DataObjectV66.Device.UserAuth.CUserInfo, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfo

        Dim intIndex As Integer
        Dim i As Integer
        Dim oGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CUserInfo
        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting object. Any
            ' AuthUserSetting already on dest is therefore replaced rather than updated.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for card authentication. For any other
                    ' method, dest.UserAuthData keeps whatever values it already had.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This assignment must run after the AuthUserSetting replacement above.
                        ' Otherwise the new setting object would drop the card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' With no source counter, the destination's AuthCounter stays as it was.
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object and new lists are built each time, so earlier destination
                ' counts are discarded rather than merged. Each source counter list is read
                ' directly and must exist whenever AuthCounter does.
                .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intIndex = 0
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If

            ' The reference level is copied onto the freshly built AuthUserSetting.
            ' ConvertAuthUserSetting does not carry the ReferLicence members over itself.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' Twenty groups numbered "1" through "20" are appended to the group list of the
            ' setting built above. Only ReferGroupNo is set on each group, and the source's group
            ' settings are not read.
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                For i = 1 To 20
                    oGroup = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oGroup.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(oGroup)
                Next
            End With
            ' The V55 flag is mapped through the shared helper rather than assigned directly,
            ' since the two versions use separate enum types.
            .EditFlag = DataConvertV66.UnityToUnity.V55toV66.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the account, limit and permission settings member by member, allocating dest when it
    ''' is Nothing. Because dest is ByRef, the caller's variable then refers to the new object.
    ''' Source and each of its sub-objects are dereferenced without checks, so they must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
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

                'modify start 2015.10ASほか パネルの機種選択を優先する
                If IsMonochrome = False Then
                    ' On colour models the three colour-dependent permissions are copied
                    ' unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On monochrome models a "BlackOnly" restriction is widened to "All", and any
                    ' other value passes through. For example, EnableCopy2 = "BlackOnly" with
                    ' IsMonochrome True becomes "All", while "None" stays "None".
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                'modify end
                .EnableScan2 = source.FunctionLimit.EnableScan2
                ' Scan and fax permissions are copied unchanged on both colour and monochrome
                ' models.
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
            ' Both pairs of limit members are copied. The code does not reconcile IsLimitOn/Limit
            ' with LimitOn/LimitValue.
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
    ''' Copies the counter type and count into dest, allocating dest when it is Nothing. ConvertItem
    ''' always passes Nothing, so each call there yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern for counters keyed by paper size. The size code and count are copied into dest,
    ''' which is allocated when Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function


End Class
End Namespace
