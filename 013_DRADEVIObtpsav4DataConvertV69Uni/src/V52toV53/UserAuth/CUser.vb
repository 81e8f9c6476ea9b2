' Converts user-authentication records from the V52 data objects to the V53 ones, either building
' a new V53 collection or writing over chosen items of an existing one. Both collection paths send
' each record through ConvertItem, which calls ConvertAuthUserSetting for the user settings and
' ConvertTypeCounter and ConvertSizeCounter for the counter lists. The IsMonochrome flag travels
' down that same path and only changes the conversion of three function-limit strings. Nothing is
' kept in shared state; every result is built from the arguments passed in.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV53.UserAuth

Public Class CUser

#Region "Create User Collection"
    ''' <summary>
    ''' Builds a new V53 collection holding one converted item for each V52 item, in source order.
    ''' Each item is passed with a Nothing destination, so ConvertItem creates a new object for it.
    ''' A Nothing element in the source list comes back from ConvertItem as Nothing and is still
    ''' added. An empty source list gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                    ByVal oAppOption As CAppOption, _
                                    ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV53.Device.UserAuth.CUserInfoCollection

        'Create list
        For Each oSource As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function
#End Region

#Region "Move User Collection (apply from add list to current list)"
    ''' <summary>
    ''' Overwrites existing destination items in place and returns how many were written. For
    ''' example, with five destination items, intStartIndex 2, and items 2 and 4 flagged Registered,
    ''' the slots are {2, 4}. If three source items are Registered or Modified, the first two
    ''' convert into items 2 and 4 and the method returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                               ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                               ByVal intStartIndex As Integer, _
                               ByVal oAppOption As CAppOption, _
                               ByVal IsMonochrome As Boolean) As Integer

        Dim iCount As Integer

        Dim arrDeleteItem As Integer() = Nothing
        Dim NoOfIncrease As Integer = 0
        Dim iDes As Integer = 0
        ' destList is passed ByRef but is never reassigned; only the items it holds are changed.
        With destList
            ' A start index past the last item collects no slots, and the method then returns 0
            ' without reading the source list.
            If intStartIndex <= (.Count - 1) Then
                For iCount = intStartIndex To .Count - 1
                    Select Case CType(.Item(iCount).EditFlag, DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one for each match, so it always holds
                            ' exactly NoOfIncrease ascending destination indices.
                            ReDim Preserve arrDeleteItem(NoOfIncrease)
                            arrDeleteItem(NoOfIncrease) = iCount
                            NoOfIncrease += 1
                    End Select
                Next
            End If

            If NoOfIncrease > 0 Then
                For Each oClass As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                    'Apply
                    Select Case CType(oClass.EditFlag, DataObjectV52.Device.Common.CEnumDefine.EEditFlag)
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Reuses the next collected slot in order, so the k-th applicable
                            ' source item lands in the k-th Decrease/Reprint slot. Increase, None
                            ' and Update source items beyond the last collected slot are not
                            ' written.
                            If iDes >= NoOfIncrease Then Exit For
                            ' The existing destination item is passed as dest, so it is updated in
                            ' place and the return value is not needed. Its AuthUserSetting and
                            ' AuthCounter objects are replaced with new ones.
                            ConvertItem(oClass, .Item(arrDeleteItem(iDes)), oAppOption, IsMonochrome)
                            iDes += 1
                    End Select
                Next
            End If
        End With

        Return iDes
    End Function
#End Region

#Region "Item (Create and Update Item)"
    ''' <summary>
    ''' Copies one V52 user into a V53 user. When dest is Nothing, a new object is created;
    ''' otherwise the given one is reused. The result is returned either way. A Nothing source
    ''' returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, _
                             ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                             ByVal oAppOption As CAppOption, _
                             ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfo

        If (source Is Nothing) Then
            Return Nothing
        End If

        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.UserAuth.CUserInfo
        End If

        With dest
            ' The user settings are always rebuilt from scratch, because Nothing is passed as
            ' their destination. This must happen before the CardAuthData copy below, or the new
            ' object would wipe that value out.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If (Not source.UserAuthData Is Nothing) Then
                With .UserAuthData
                    ' Authentication data is copied only when the method is exactly "CardAuth".
                    ' For any other method, the destination's UserAuthData fields keep whatever
                    ' they already held.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If (Not source.AuthCounter Is Nothing) Then
                ' A new counter object is made each time, so converting into an existing item
                ' discards its old counters rather than merging them.
                .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim iCount As Integer = 0
                    .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five counter lists starts as a new empty collection and receives
                    ' one converted copy per source entry, in order. An empty source list gives an
                    ' empty list.
                    For iCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iCount), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For iCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iCount), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For iCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For iCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For iCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iCount), Nothing))
                    Next
                End With

                ' The refer-licence settings are copied only inside this branch. So when the
                ' source has no AuthCounter, the refer level stays at whatever the fresh
                ' AuthUserSetting holds.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 group entries whose ReferGroupNo values are the strings "1"
                    ' through "20". No group data is read from the source.
                    For i As Integer = 1 To 20
                        Dim oData As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oData.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oData)
                    Next
                End With
            End If

            ' The edit flag goes through Common.CCommon.GetEditFlag instead of being copied
            ' directly, and it is set for every non-Nothing source.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
#End Region

#Region "Convert Item level2"

    ''' <summary>
    ''' Copies the user settings field by field. source must not be Nothing, since its members are
    ''' read without a check. dest is ByRef, so a variable passed as Nothing receives the new
    ''' object, and that object is also returned.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByVal oAppOption As CAppOption, _
                                      ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' The sub-objects TotalPrint, BwPrint and the others are written through, not
            ' replaced. The destination's own instances must therefore already exist.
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
                ' On colour devices the three "2" permission strings are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On monochrome devices, "BlackOnly" becomes "All". For example, EnableCopy2 =
                    ' "BlackOnly" converts to "All", while any other value, such as "All" itself,
                    ' is copied as is.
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
                ' Scan and fax-send permissions are copied unchanged whatever the colour mode.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
    ''' Copies one typed counter. A Nothing dest gets a new object, which is also returned. source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                              ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one paper-size counter in the same way as ConvertTypeCounter: a new object for a
    ''' Nothing dest, returned either way, and a non-Nothing source required.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                              ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
