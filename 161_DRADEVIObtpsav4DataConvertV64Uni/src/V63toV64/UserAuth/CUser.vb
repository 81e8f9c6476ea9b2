' Converts user-authentication records from the V63 data model into the V64 model, either into a
' new collection or by overwriting reusable slots in an existing V64 collection. Both collection
' paths hand each record to ConvertItem. ConvertItem fills one V64 user and delegates the settings
' block to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. It
' then appends twenty numbered refer groups. IsMonochrome changes only the copy, print and
' print-send limits, where "BlackOnly" becomes "All"; every other field is copied across
' unchanged.
Namespace V63toV64.UserAuth
Public Class CUser

    ''' <summary>
    ''' Builds a fresh V64 collection in source order, adding one converted item per source item; no
    ''' edit-flag filtering is done here, unlike MoveCollection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV64.Device.UserAuth.CUserInfoCollection
        Dim sourceItem As DataObjectV63.Device.UserAuth.CUserInfo
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Reuses slots in destList whose edit flag is Deleted or Registered, from intStartIndex
    ''' onward, filling them with source items flagged Registered, Appended or Modified, and returns
    ''' how many were moved. Example: dest flags [Appended, Deleted, Registered, Modified] with
    ''' intStartIndex 1 give free slots 1 and 2, so of three movable source items the first two
    ''' overwrite slots 1 and 2, the third is not moved, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim i, indexCount As Integer
        ' Grows by one entry per free slot through ReDim Preserve and stays Nothing when no slot
        ' is found, which is why indexCount > 0 guards the second loop.
        Dim indexList() As Integer = Nothing
        indexCount = 0
        Dim moveCount As Integer = 0
        Dim sourceItem As DataObjectV63.Device.UserAuth.CUserInfo
        With destList
            ' When intStartIndex is past the last index, nothing is moved and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' The empty Deleted and Registered cases fall through to record the index; any
                    ' other flag skips the slot.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve indexList(indexCount)
                    indexList(indexCount) = i
                    indexCount += 1
                Next
                If indexCount > 0 Then
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source items with any other flag are skipped without using up a
                            ' slot.
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Each movable source item takes the next free slot. Once every
                                ' free slot is used, the remaining items are not moved. The slot
                                ' object is overwritten in place.
                                If moveCount >= indexCount Then Exit For
                                ' The return value is not needed because ConvertItem fills and
                                ' returns the same object it is given.
                                ConvertItem(sourceItem, .Item(indexList(moveCount)), oAppOption, IsMonochrome)
                                moveCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return moveCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing, and
    ''' returns it. The settings block is converted first because the card-auth copy and the
    ''' refer-licence steps below write into dest.AuthUserSetting.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV64.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.CUserInfo
        End If
        Dim i, groupNo As Integer
        Dim referGroup As DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
        With dest
            ' Passing Nothing makes ConvertAuthUserSetting create a new settings object, so a
            ' reused dest gets its settings replaced, not merged.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
            If source.UserAuthData IsNot Nothing Then
                ' This method does not create dest's UserAuthData; it writes into the object dest
                ' already holds.
                With .UserAuthData
                    ' Auth data is copied only for "CardAuth"; for any other method, dest's
                    ' UserAuthData and CardAuthData are left as they were.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is copied here because ConvertAuthUserSetting does not copy
                        ' it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is made on every call, so the five lists are rebuilt rather
                ' than appended to an earlier set. Each source list is read through .Count and
                ' must not be Nothing.
                .AuthCounter = New DataObjectV64.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    .TotalCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The source's ReferLicence and its level setting are read without checks.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            ' Twenty groups numbered "1" to "20" are appended to the list on the settings object
            ' created above. No refer groups are taken from the source.
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                For groupNo = 1 To 20
                    referGroup = New DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referGroup.ReferGroupNo = groupNo.ToString()
                    .ReferGroupList.Add(referGroup)
                Next
            End With
            ' The V63 edit flag is mapped to its V64 value by the shared GetEditFlag helper.
            .EditFlag = DataConvertV64.UnityToUnity.V63toV64.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings field by field into dest, creating dest when Nothing. Because dest is
    ''' ByRef, a caller's Nothing variable ends up holding the new object. Nested parts such as
    ''' TotalPrint and FunctionLimit are written into, not created, and all of the source's nested
    ''' parts must be set.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' In colour mode the three values are copied as is. In monochrome mode, for
                ' example, a source EnableCopy2 of "BlackOnly" becomes "All", and any other value
                ' is copied unchanged.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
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
                ' Scan and fax-send limits are copied unchanged in both modes.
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
    ''' Copies counter type and count into dest, creating dest when Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies size code and count into dest, creating dest when Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
