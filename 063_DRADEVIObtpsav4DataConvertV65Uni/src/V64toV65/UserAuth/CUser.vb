' Converts V64 user-authentication records into their V65 counterparts. CreateCollection builds a
' new V65 list, while MoveCollection writes converted users into chosen existing slots of a V65
' list; both pass each user to ConvertItem. ConvertItem rebuilds the user's settings through
' ConvertAuthUserSetting, copies card data, and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. It also maps the edit flag. IsMonochrome is passed
' down to ConvertAuthUserSetting, where it changes how colour function limits are copied, and no
' member keeps state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V64toV65.Common

Namespace V64toV65.UserAuth
Public Class CUser

#Region "Public function user info"

    ''' <summary>
    ''' create a new version user info collection from old version
    ''' </summary>
    ''' <param name="sourceList">old version</param>
    ''' <returns>new version</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CUserInfoCollection

        ' Each call returns a brand-new V65 collection; sourceList must not be Nothing, because
        ' For Each enumerates it directly.
        Dim targetList As DataObjectV65.Device.UserAuth.CUserInfoCollection
        targetList = New DataObjectV65.Device.UserAuth.CUserInfoCollection
        For Each userInfo As DataObjectV64.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V65 user for each source
            ' item, so the result shares no user objects with any existing list. A Nothing entry
            ' in sourceList makes ConvertItem return Nothing, and that Nothing is added as it is.
            targetList.Add(ConvertItem(userInfo, Nothing, oAppOption, IsMonochrome))
        Next

        Return targetList
    End Function

    ''' <summary>
    ''' change data from old version to new version
    ''' </summary>
    ''' <param name="sourceList">old user collection</param>
    ''' <param name="destList">new user collection</param>
    ''' <param name="intStartIndex">begin index of destList ,usually is 1</param>
    ''' <returns>end index of destList</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim intDestCount As Integer
        ' The array grows one element at a time through ReDim Preserve as slots are found;
        ' intItemIndexCount holds how many entries are in use.
        Dim aryItemIndex() As Integer = Nothing
        Dim intItemIndexCount As Integer
        Dim intCheckCount As Integer
        Dim userInfo As DataObjectV64.Device.UserAuth.CUserInfo

        intItemIndexCount = 0
        intCheckCount = 0

        With destList
            ' The scan runs only when intStartIndex is at most Count - 1. For example, with Count 5,
            ' a start index of 5 or more skips the scan, leaves destList unchanged and returns 0.
            If (intStartIndex <= (.Count - 1)) Then
                'search changed item index from begin
                For i = intStartIndex To .Count - 1
                    ' Only target entries flagged Modified or Deleted become slots to overwrite;
                    ' entries with any other flag are left as they are.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            'element changed in new version,store index 
                            ReDim Preserve aryItemIndex(intItemIndexCount)
                            aryItemIndex(intItemIndexCount) = i
                            intItemIndexCount += 1
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'element changed in new version,store index 
                            ReDim Preserve aryItemIndex(intItemIndexCount)
                            aryItemIndex(intItemIndexCount) = i
                            intItemIndexCount += 1
                        Case Else
                    End Select
                Next

                ' With no Modified or Deleted entry from the start index on, no source item is
                ' converted and the result is 0.
                If intItemIndexCount > 0 Then
                    ' Source items flagged NO_CHANGE, CREATE or UPDATEALL are paired with the
                    ' collected slots in order, so the nth such item fills the nth slot. Items
                    ' with other flags use no slot. Items beyond the slots found are not written.
                    For Each userInfo In sourceList
                        Select Case userInfo.EditFlag
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled. Example: destList
                                ' flags Registered, Modified, Deleted, Modified with start index 1
                                ' give slots 1, 2 and 3. Source items flagged Registered, then
                                ' some other flag, then Appended are converted into slots 1 and 2,
                                ' and the function returns 2.
                                If intCheckCount >= intItemIndexCount Then Exit For
                                ' The object already in the slot is overwritten in place, and the
                                ' return value is discarded because the slot already holds it. Its
                                ' EditFlag is replaced from the source item, so a slot that was
                                ' flagged Deleted ends up with the source's mapped flag.
                                ConvertItem(userInfo, .Item(aryItemIndex(intCheckCount)), oAppOption, IsMonochrome)
                                intCheckCount += 1
                        End Select
                    Next

                End If

            End If
        End With

        ' The result is the number of source items written into slots, not an end index; it is 0
        ' when the scan did not run or found no slot.
        MoveCollection = intCheckCount

        Exit Function

    End Function

#End Region


    ''' <summary>
    ''' change data from old version to new version
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV65.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim j As Integer


        ' A missing source gives Nothing and leaves dest untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If

        ' dest is passed ByVal, so a new object created here does not reach the caller's variable;
        ' callers get it only through the return value.
        If (dest Is Nothing) Then
            dest = New DataObjectV65.Device.UserAuth.CUserInfo
        End If

        With dest

            'user  setting
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If Not source.UserAuthData Is Nothing Then
                ' Card data is copied only when the source method equals "CardAuth"; for any other
                ' method the dest's UserAuthData keeps its values. dest.UserAuthData is written
                ' without a check, so it must already exist.
                If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    .UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    .UserAuthData.AuthNo = source.UserAuthData.AuthNo
                    .UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    .UserAuthData.AuthData = source.UserAuthData.AuthData
                    .UserAuthData.CardType = source.UserAuthData.CardType
                    ' This must come after the ConvertAuthUserSetting call above, because it
                    ' writes into the settings object that call just created.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End If
            End If

            'Counter info
            If (Not source.AuthCounter Is Nothing) Then
                ' A new counter object is built whenever the source has one; when the source has
                ' none, dest keeps any AuthCounter it already had.
                .AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'Total counter List
                    i = 0
                    ' Each list is rebuilt from scratch, and each element is converted into a new
                    ' object. The source lists must not be Nothing, because their Count is read
                    ' directly. An empty source list gives an empty V65 list.
                    .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    'copy counter list
                    .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    'print counter list
                    .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    'Scan/Fax counter List
                    .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'Total size counter list
                    .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

                'refer level
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer level and refer groups are set only inside this counter branch. A
                    ' source without an AuthCounter leaves them as the new settings object starts
                    ' them.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'refer group  
                    Dim userReferLicenceGroup As CUserReferLicenceGroup
                    ' Appends twenty groups to the group list of the settings object made above,
                    ' whatever the source holds. Each pass sets ReferGroupNo to j as a string, so
                    ' the first group gets "1" and the last gets "20".
                    j = 1
                    Do While j <= 20
                        userReferLicenceGroup = New CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(userReferLicenceGroup)
                        j = j + 1
                    Loop
                End With

            End If

            ' The edit flag is mapped from its V64 value through CCommon.GetEditFlag rather than
            ' copied; this happens for both new and reused dest objects.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies a V64 user setting into a V65 one, one field group at a time. dest is ByRef, so a new
    ''' object created for a Nothing dest is also stored in the caller's variable. source and each
    ''' sub-object read below must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, _
                                    ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting

        Dim bIsEnableWebBrowser As Boolean

        If (dest Is Nothing) Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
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

            'Limit information
            With .TotalPrint
                ' Sub-objects of dest such as TotalPrint and BwPrint are written without checks,
                ' so a new CAuthUserSetting must already contain them.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'bw print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'color print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'send setting
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'priority (function limit)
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
                bIsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableWebBrowser = bIsEnableWebBrowser

                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' function limit (color)
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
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

                ' Scan and fax-send limits are copied unchanged whatever the IsMonochrome value.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            'box number limit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

#Region "Public function type counter and size counter"

    ''' <summary>
    ''' Copies counter type and count into dest and creates dest when it is Nothing. Because dest is
    ''' ByRef, a new object also reaches the caller's variable; ConvertItem passes a literal Nothing
    ''' and uses only the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, _
                                      ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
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
