' Converts user-authentication records from the V64 data objects into the matching V612 ones.
' CreateCollection builds a fresh destination collection, while MoveCollection writes converted
' users into existing destination items flagged as added or modified. Both go through ConvertItem
' for each user. ConvertItem hands the settings block to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down to
' ConvertAuthUserSetting, where it changes how the copy, print and print-send limits are carried
' over.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V64toV612.Common

Namespace V64toV612.UserAuth
Public Class CUser
    '------------------------------------------------------------------------------------
    '   コレクションのコンバート（全体変換）
    '------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfoCollection
        ' Destination order follows source order, and no EditFlag filter is applied here, so
        ' deleted users are converted too, unlike in MoveCollection.
        Dim dest As New DataObjectV612.Device.UserAuth.CUserInfoCollection
        For Each source As DataObjectV64.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new item. A Nothing entry in
            ' sourceList makes ConvertItem return Nothing, which is then added as is.
            dest.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next
        Return dest
    End Function

    '------------------------------------------------------------------------------------
    '   コレクションのコンバート（一部変換）
    '------------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' count is the number of filled slots in aryEditIndex, which stays Nothing until the first
        ' matching destination item is found. destList is only read and mutated through its items;
        ' its reference is never reassigned.
        Dim i, count As Integer
        Dim aryEditIndex() As Integer = Nothing
        count = 0
        Dim convertCount As Integer = 0

        ' Index計算
        With destList
            ' Nothing is converted unless intStartIndex is below Count, so a start index past
            ' the last item returns 0.
            If intStartIndex <= .Count - 1 Then
                ' Only items flagged Appended or Modified become targets; every other flag reaches
                ' Continue For and is skipped.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' 追加:Index格納
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 更新:Index格納
                        Case Else
                            ' 上記以外:Index格納なし
                            Continue For
                    End Select
                    ' The array grows by one slot per match, so matches at indexes 3 and 5 leave
                    ' aryEditIndex = {3, 5} and count = 2.
                    ReDim Preserve aryEditIndex(count)
                    aryEditIndex(count) = i
                    count += 1
                Next

                ' With no Appended or Modified items from the start index onward, no source is
                ' read and 0 is returned.
                If count > 0 Then
                    ' Pairing is by position: the nth source item that is not DELETED is written
                    ' into the dest item at the nth collected ADDED/UPDATED index. Example: if
                    ' dest indexes 3 and 5 are collected, the first two non-deleted sources go
                    ' into items 3 and 5. Non-deleted items beyond the collected indexes are not
                    ' moved.
                    For Each source As DataObjectV64.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected index has been filled, so
                                ' convertCount never exceeds count.
                                If convertCount >= count Then Exit For
                                ' The existing destination item is overwritten in place, so the
                                ' return value of ConvertItem is not needed here. ConvertItem
                                ' still gives that item a brand-new AuthUserSetting rather than
                                ' reusing its old one.
                                ConvertItem(source, .Item(aryEditIndex(convertCount)), oAppOption, IsMonochrome)
                                convertCount += 1
                            ' A deleted source does not use up a destination index. A flag
                            ' matching none of these four cases is ignored the same way, since
                            ' there is no Case Else.
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DELETED
                                ' 削除の場合は対象外とする
                        End Select
                    Next
                End If
            End If
        End With
        ' The result is how many destination items were overwritten, not how many sources were
        ' read.
        Return convertCount
    End Function

    '------------------------------------------------------------------------------------
    '   アイテムのコンバート
    '------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfo
        ' dest is left untouched when there is no source.
        If source Is Nothing Then Return Nothing
        Dim i, j As Integer
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo
        With dest
            ' The typed Nothing is passed ByRef, so ConvertAuthUserSetting always creates a new
            ' settings object. Any AuthUserSetting already on dest is replaced, and later steps in
            ' this method write onto that new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting), oAppOption, IsMonochrome)
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card fields are copied only when the method string equals "CardAuth". For
                    ' any other method, UserAuthData keeps whatever dest already held: the
                    ' existing values in MoveCollection, or the defaults of a new item.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' ConvertAuthUserSetting does not copy CardAuthData, so it is carried over
                        ' here, and only for card-authenticated users.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' When the source has no AuthCounter, dest keeps its current AuthCounter. Otherwise a
            ' new one is built and the old one is dropped.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five counter lists is rebuilt entry by entry in source order,
                    ' with a new counter object per entry. An empty source list yields an empty
                    ' destination list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CTypeCounter)))
                    Next
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CTypeCounter)))
                    Next
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CTypeCounter)))
                    Next
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CTypeCounter)))
                    Next
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), CType(Nothing, DataObjectV612.Device.UserAuth.Parameter.CSizeCounter)))
                    Next
                End With
            End If

            ' The refer level is copied here, onto the settings object created above, because
            ' ConvertAuthUserSetting does not touch ReferLicence.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Exactly 20 groups are appended, numbered "1" to "20" as strings. No group data
                ' is read from the source.
                For j = 1 To 20
                    Dim List As New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    List.ReferGroupNo = CStr(j)
                    .ReferGroupList.Add(List)
                Next
            End With
            ' The edit state is translated through the shared CCommon helper rather than assigned
            ' directly, because the V64 and V612 flags belong to different enums.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function

    '------------------------------------------------------------------------------------
    '   AuthUserSettingのコンバート
    '------------------------------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a settings object created here is also written back to the caller's
        ' variable. ConvertItem passes a temporary, so there only the return value matters.
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' Values are copied field by field into dest's own nested objects. No nested object is
            ' shared with the source.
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
                ' On colour devices the three values are copied unchanged. On monochrome devices
                ' "BlackOnly" is widened to "All", so a source EnableCopy2 of "BlackOnly" becomes
                ' "All", while any other value is copied as is.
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
                ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are carried
            ' over.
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
    ''' Copies the counter type and count. As with ConvertAuthUserSetting, passing Nothing creates a
    ''' new counter and also writes it back through the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count into a new or supplied size counter, following the same ByRef
    ''' pattern as ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
