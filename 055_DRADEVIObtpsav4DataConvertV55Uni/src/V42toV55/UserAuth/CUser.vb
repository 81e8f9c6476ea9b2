' Converts user-authentication records from the V42 data model to the V55 model. ConvertItem
' builds or fills one V55 user from a V42 user. It calls ConvertAuthUserSetting for the account
' settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry. CreateCollection
' maps a whole list to new V55 items, while MoveCollection writes converted V42 items into
' existing V55 items chosen by their edit flag. The app option object is passed through every call
' and is read only where a Boolean function permission is turned into a colour-level setting.
Namespace V42toV55.UserAuth
Public Class CUser

    ''' <summary>
    ''' C^O Data~
    ''' </summary>
    ''' <param name="sourceList">R[list</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V4.DataObjectV55.Device.UserAuth.CUserInfoCollection

        ' Builds a fresh V55 collection with one entry per source item, in source order, each a
        ' new object because ConvertItem is given Nothing as its destination; an empty sourceList
        ' yields an empty collection, and a Nothing entry is added as Nothing, since ConvertItem
        ' returns Nothing for a null source.
        Dim destCollection As New V4.DataObjectV55.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As V4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            destCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destCollection

    End Function
    ''' <summary>
    ''' Up Collections
    ''' </summary>
    ''' <param name="sourceList">R[list</param>
    ''' <param name="destList">ebXR[</param>
    ''' <param name="intStartIndex">[X^Xe[^Xs</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                     ByRef destList As V4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                     ByVal intStartIndex As Integer, _
                                     ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As Integer
        ' Loop index for the scan of destList.
        Dim intCount As Integer
        Dim intDestCount As Integer
        ' Indexes into destList of the slots that may be overwritten; it grows one element at a
        ' time with ReDim Preserve and stays Nothing when no slot qualifies, which the
        ' intDestCount check below guards against.
        Dim intAppendIndexList() As Integer = Nothing
        intDestCount = 0
        ' Counts slots overwritten so far; it is both the next index into intAppendIndexList and
        ' the return value.
        Dim intMoveCount As Integer = 0

        '******************************************************
        'Add Items only
        '******************************************************
        With destList
            ' Nothing is moved unless intStartIndex is below Count; with Count 5, a start of 0
            ' to 4 scans the list, and 5 or more returns 0.
            If intStartIndex < .Count Then
                '******************************************************
                'Make List of append to append Items
                '******************************************************
                For intCount = intStartIndex To .Count - 1
                    ' Only V55 items flagged Appended or Modified, at or after intStartIndex,
                    ' become targets, and items before intStartIndex are never touched. Example:
                    ' with Count 6, start 2 and items 3 and 5 Appended, the list is {3, 5}.
                    Select Case .Item(intCount).EditFlag
                        Case V4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                        V4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            '//Check Add-on Item
                            ReDim Preserve intAppendIndexList(intDestCount)
                            intAppendIndexList(intDestCount) = intCount
                            intDestCount = intDestCount + 1
                    End Select
                Next
                '******************************************************
                'Update Items
                '******************************************************
                If intDestCount > 0 Then
                    ' Pairing is by position: the nth source item flagged InitValue_, Default_ or
                    ' Through_ overwrites the nth collected slot; such source items beyond the
                    ' slots are left. Other source items are skipped and use no slot.
                    For Each item As V4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                        ' Only source items whose EditFlag is Registered take a slot. Continuing
                        ' the example, if four source items are Registered, the first two convert
                        ' into destList items 3 and 5, the third reaches the Exit For, and the
                        ' function returns 2.
                        Select Case item.EditFlag
                            Case V4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                V4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                V4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                If intMoveCount >= intDestCount Then Exit For
                                ' ConvertItem fills the existing V55 object, so the item inside
                                ' destList is changed in place and the returned reference is not
                                ' needed; destList itself is never reassigned despite being ByRef.
                                ConvertItem(item, .Item(intAppendIndexList(intMoveCount)), oAppOption)
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns 0 when intStartIndex is at or past Count or when no destination item is flagged
        ' Appended or Modified.
        Return intMoveCount

    End Function

    ''' <summary>
    ''' Convert Each Item.
    ''' </summary>
    ''' <param name="source">Source Item</param>
    ''' <param name="dest">Dest Item</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V4.DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As V4.DataObjectV55.Device.UserAuth.CUserInfo, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V4.DataObjectV55.Device.UserAuth.CUserInfo
        ' A null source gives Nothing, and the caller's dest is then left untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        ' With no dest, a new V55 user is created and returned; otherwise the given object is
        ' filled in place and returned.
        If dest Is Nothing Then
            dest = New V4.DataObjectV55.Device.UserAuth.CUserInfo
        End If
        '------------------------------------------------------------#
        '    Variables                                               #
        '------------------------------------------------------------#
        Dim intMaxCount As Integer
        Dim intCommonGroupNo As Integer
        Dim oCommonGroup As V4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            ' AuthUserSetting is always replaced by a newly built object, because
            ' ConvertAuthUserSetting is given Nothing, so settings the existing dest carried are
            ' dropped; the refer-licence writes further down land on this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only when the method is exactly "CardAuth" (a
                    ' case-sensitive compare); for any other method UserAuthData keeps what it
                    ' had. The card auth data in AuthUserSetting is also copied only in this case.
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
            ' A missing source counter leaves the destination's AuthCounter as it was; otherwise a
            ' new counter object replaces it.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New V4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intMaxCount = 0
                    .TotalCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' intMaxCount is only the loop index here. Each of the five counter lists is
                    ' rebuilt in source order, so a source list with Count 0 gives an empty list.
                    For intMaxCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intMaxCount), Nothing))
                    Next
                    .CopyCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intMaxCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intMaxCount), Nothing))
                    Next
                    .PrintCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intMaxCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intMaxCount), Nothing))
                    Next
                    .ScanFaxCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intMaxCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intMaxCount), Nothing))
                    Next
                    .TotalSizeCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intMaxCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intMaxCount), Nothing))
                    Next
                End With
            End If

            ' Only the refer-level flag and level are taken from the source's refer licence.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty new groups with ReferGroupNo "1" to "20" as text. No group data
                ' comes from the source, and the groups are added after whatever ReferGroupList
                ' already holds.
                For intCommonGroupNo = 1 To 20
                    oCommonGroup = New V4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oCommonGroup.ReferGroupNo = intCommonGroupNo.ToString
                    .ReferGroupList.Add(oCommonGroup)
                Next
            End With


            ' The V42 edit flag goes through CCommon.GetEditFlag rather than a direct assignment,
            ' since the two models declare separate enum types.
            .EditFlag = V4.DataConvertV55.UnityToUnity.V42toV55.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' R[eBuData
    ''' </summary>
    ''' <param name="source">[Member</param>
    ''' <param name="dest">Destination CAuthUserSetting</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>ReKAuthUserSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As V4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a new object created here is also handed back to a caller that
        ' passed a variable. source and its nested parts are dereferenced without a check, so a
        ' Nothing among them raises NullReferenceException.
        If dest Is Nothing Then
            dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            '//_Xebv
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            '//A[UI
            .TrackName = source.TrackName
            '//Ae
            .IconID = source.IconID
            .AccountStop = source.AccountStop
            ' SynchronizedTrack is derived, not copied: a TrackName of Nothing or "" gives "Off",
            ' and any other text, such as "Sales", gives "On".
            If String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "Off"
            Else
                .SynchronizedTrack = "On"
            End If

            ' The Boolean permissions are copied as they are. The five that follow (print, print
            ' send, scan, copy and fax send) are also turned into a three-way string.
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

                ' Each of the five string settings follows the same rule. A False flag gives
                ' "Off"; a True flag gives "All" when BulkFunctionConvertTrueIsColor is True, and
                ' "BlackOnly" otherwise. Example: IsEnablePrint True with the option False gives
                ' EnablePrint2 "BlackOnly". oAppOption is read only when at least one of these
                ' flags is True.
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If


                If source.FunctionLimit.IsEnablePrintSend = True Then

                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                Else
                    .EnablePrintSend2 = "Off"
                End If


                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If


                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            ' Print limits, colour send and box limits are copied field by field into the
            ' sub-objects the destination already holds.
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


        End With
        Return dest

    End Function

    ''' <summary>
    ''' ^Cv[^CvTCYJE^OO
    ''' </summary>
    ''' <param name="source">Type Size Counter Member</param>
    ''' <param name="dest">Destination CTypeCounter</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

        ' Copies the counter type and its count. dest is ByRef, so a new object created here also
        ' reaches the caller's variable; ConvertItem passes Nothing, so each entry becomes a new
        ' object.
        If dest Is Nothing Then
            dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function
    ''' <summary>
    ''' ^Cv[^CvTCYJE^OO
    ''' </summary>
    ''' <param name="source">Type Size Counter Member</param>
    ''' <param name="dest">Destination CSizeCounter</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern for size counters, keyed by SizeCode instead of counter type.
        If dest Is Nothing Then
            dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
