' Builds V74 user-authentication records from V67 ones, either as a new collection or by filling
' existing V74 entries in place. CreateCollection and MoveCollection both pass each source user to
' ConvertItem. ConvertItem fills a CUserInfo by calling ConvertAuthUserSetting for the account
' settings, and ConvertTypeCounter and ConvertSizeCounter for each counter entry. The IsMonochrome
' flag is passed down that chain and only changes how the copy, print and print-send permission
' strings are copied. Every method is Shared and works only on its arguments, so nothing is kept
' between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V67toV74.UserAuth
''' --------------------------------------------------------------------------------------------
''' <summary>
''' Convert User class from V67 to V74
''' </summary>
''' <remarks></remarks>
''' --------------------------------------------------------------------------------------------
Public Class CUser

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a collection from V67 to V74
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim item As DataObjectV67.Device.UserAuth.CUserInfo
        ' A fresh list is built, so the result has one entry per source entry, in source order,
        ' and an empty source gives an empty list.
        Dim list As DataObjectV74.Device.UserAuth.CUserInfoCollection = New DataObjectV74.Device.UserAuth.CUserInfoCollection()
        For Each item In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V74 object. A Nothing entry
            ' in the source comes back as Nothing and is added as such.
            list.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Writes converted V67 users into existing slots of destList instead of adding entries, and
    ''' returns how many were written. Only destination entries at or after intStartIndex whose
    ''' EditFlag is Appended or Modified are reused, and only source entries flagged Registered,
    ''' Appended or Modified are taken. Example: slots 2 to 4 flagged Appended, Registered, Modified
    ''' give targets 2 and 4. Source items flagged Modified, another flag, Appended, Registered then
    ''' put the first into slot 2 and the third into slot 4, drop the fourth, and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim icount As Integer
        Dim j As Integer
        Dim intNewItem As Integer()

        Dim item As DataObjectV67.Device.UserAuth.CUserInfo
        ' intNewItem stays Nothing until a matching slot is found, and it is only indexed once
        ' icount is above 0.
        intNewItem = Nothing
        icount = 0
        j = 0

        Dim iFlagState As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If (intStartIndex <= (.Count - 1)) Then
                For i = intStartIndex To .Count - 1
                    iFlagState = .Item(i).EditFlag
                    If iFlagState = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended OrElse iFlagState = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The array grows by one element per matching slot and keeps earlier
                        ' values, so intNewItem(k) is the k-th reusable slot in destList order.
                        ReDim Preserve intNewItem(icount)
                        intNewItem(icount) = i

                        icount += 1
                    End If
                Next

                ' When no slot qualifies, the source list is never read and 0 is returned.
                If icount > 0 Then
                    ' Qualifying source items are paired with the recorded slots strictly in
                    ' order. Qualifying items beyond the last slot are not converted.
                    For Each item In sourceList
                        Dim sourceFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag = item.EditFlag
                        If sourceFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered OrElse sourceFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended OrElse sourceFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                            ' Stops the walk once every recorded slot is filled, so j never
                            ' indexes past the end of intNewItem.
                            If j >= icount Then Exit For
                            ' The destination entry was already read at the EditFlag check, so it
                            ' is an existing object. ConvertItem fills it in place, and the list
                            ' entry changes without being reassigned.
                            ConvertItem(item, .Item(intNewItem(j)), oAppOption, IsMonochrome)

                            j += 1
                        End If
                    Next
                End If
            End If
        End With

        ' j is the number of source items written, from 0 up to icount.
        Return j
    End Function

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a item from V67 to V74
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' MoveCollection passes the existing V74 object to fill in place. CreateCollection passes
        ' Nothing to get a new one.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' AuthUserSetting is always replaced by a newly built object, because Nothing is
            ' passed as its dest, so settings already on dest are discarded. Every later write to
            ' dest.AuthUserSetting, including card data and refer licence values, must come after
            ' this line or it would be lost.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
            If Not (source.UserAuthData Is Nothing) Then
                With .UserAuthData
                    ' Card fields are copied only when the V67 method equals "CardAuth". For any
                    ' other method, dest.UserAuthData keeps what it already holds.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData belongs to AuthUserSetting, not UserAuthData, so it is
                        ' written through dest onto the object that ConvertAuthUserSetting just
                        ' built.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' A new AuthCounter replaces any existing one on dest. When the source has none, dest
            ' keeps its old counter.
            If Not (source.AuthCounter Is Nothing) Then
                .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    ' Each counter list is rebuilt as a new collection and filled in source order
                    ' with one converted entry per source entry, so an empty source list gives an
                    ' empty V74 list.
                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next i

                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next i

                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next i

                    ' Bug 34683 - [ES][PUSH_CFG] Can not save config of User Management screen
                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which carries SizeCode and
                    ' Count in place of CounterType and Count.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next i

                End With
            End If

            ' Bug 34278 - [Push Config] Not display the "User Management" in AdminSetting >> Add the user property 'Plus the User who do not have authority of referring of General Setting screen.

            'ReferLevelSetting
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Refer-level values are not handled by ConvertAuthUserSetting, so they are copied
                ' here onto the ReferLicence of the newly built setting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'ReferGroupSetting
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim objReferGroupItem As DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends twenty groups numbered "1" to "20" as strings. Nothing is read from the
                ' source here, so every converted user gets the same twenty group entries.
                Dim j As Integer = 1
                While j <= 20
                    objReferGroupItem = New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    objReferGroupItem.ReferGroupNo = j.ToString()
                    .ReferGroupList.Add(objReferGroupItem)
                    j = j + 1
                End While

            End With
            ' The V67 edit flag is turned into a V74 EEditFlag value by CCommon.GetEditFlag rather
            ' than copied directly.
            .EditFlag = DataConvertV74.UnityToUnity.V67toV74.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' Returns the object passed as dest, or the new one when dest was Nothing.
        Return dest
    End Function

    ''' <summary>
    ''' Copies V67 account settings field by field into a V74 CAuthUserSetting, creating one when
    ''' dest is Nothing. Because dest is ByRef, a caller passing a Nothing variable also gets the
    ''' new object in that variable. The nested groups TotalPrint, BwPrint, ColorPrint, ColorSend,
    ''' FunctionLimit and BoxNumberLimit must exist on both objects, since they are written through
    ''' without checks.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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

                'Bug 36524 - [Push conf]Not change value "Do not limit" to "BlackOnly" in dest file of User Unmanagement.
                If IsMonochrome Then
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
                Else
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

                ' Scan and fax-send permissions have no monochrome mapping and are copied as they
                ' are in both cases.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            Return dest
        End With
    End Function

    ''' <summary>
    ''' Copies a counter's type and count into dest, creating dest when it is Nothing. ConvertItem
    ''' always passes Nothing, so each of its calls yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
            Return dest
        End With
    End Function

    ' Bug 34683 - [ES][PUSH_CFG] Can not save config of User Management screen
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
            Return dest
        End With
    End Function

End Class
End Namespace
