' Converts V64 user authentication records into V613 user records, either building a new
' collection or overwriting flagged entries of an existing one. Both paths go through ConvertItem,
' which rebuilds the user's setting block through ConvertAuthUserSetting, copies card data and
' counters, and then fills the new reference licence settings. Counters pass through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome changes how the colour-limited function
' settings are copied, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V64toV613.Common
Imports IVDS = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports OVDS = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports IVCommon = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports OVCommon = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V64toV613.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Every source user is converted with no filter, so the result has the same count and
        ''' order as sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As IVDS.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OVDS.CUserInfoCollection
            Dim retData As New OVDS.CUserInfoCollection

            For Each item As IVDS.CUserInfo In sourceList
                retData.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return retData
        End Function

        ''' <summary>
        ''' Pairs sources and target slots by order: the slots are V613 entries from intStartIndex
        ''' on flagged Add or Edit, the sources are V64 users flagged Registered, Modified or
        ''' Deleted, and the return value is how many slots were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As IVDS.CUserInfoCollection, ByRef destList As OVDS.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer, j As Integer
            Dim iIdx() As Integer = Nothing
            j = 0
            ' The function result is set to 0 here, but the Return below hands back i, which
            ' Visual Basic starts at 0, so both give 0 when nothing is written.
            MoveCollection = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    For idx As Integer = intStartIndex To .Count - 1
                        Select Case .Item(idx).EditFlag
                            Case OVCommon.CEnumDefine.EEditFlag.Add, OVCommon.CEnumDefine.EEditFlag.Edit
                                ReDim Preserve iIdx(j)
                                iIdx(j) = idx
                                j += 1
                        End Select
                    Next

                    ' With no Add or Edit slot, iIdx stays Nothing and the source loop is skipped.
                    If j > 0 Then
                        For Each userInfo As IVDS.CUserInfo In sourceList
                            Select Case userInfo.EditFlag
                                Case IVCommon.CEnumDefine.EEditFlag.Registered, IVCommon.CEnumDefine.EEditFlag.Modified, IVCommon.CEnumDefine.EEditFlag.Deleted
                                    ' When every slot is used, the remaining sources are dropped.
                                    ' Example: slots at 4 and 9 and sources flagged Modified, some
                                    ' other flag, Registered, Deleted: Modified goes to 4, the
                                    ' second is skipped, Registered goes to 9, Deleted ends the
                                    ' loop, and 2 is returned.
                                    If i >= j Then Exit For
                                    ' The slot's existing object is passed as dest, so ConvertItem
                                    ' writes into it in place and the returned reference is
                                    ' ignored.
                                    ConvertItem(userInfo, .Item(iIdx(i)), oAppOption, IsMonochrome)
                                    i += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return i
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new CUserInfo when
        ''' dest is Nothing, and returns it. dest is ByVal, so a caller's Nothing variable stays
        ''' Nothing and only the return value carries the new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As IVDS.CUserInfo, ByVal dest As OVDS.CUserInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OVDS.CUserInfo
            Dim i As Integer, j As Integer
            Dim intReferGroupNo As Integer
            Dim objReferLicenceGroup As OVDS.Parameter.CUserReferLicenceGroup
            Dim objReferLevelSetting As OVDS.Parameter.CUserReferLevelSetting
            Dim objReferGroupSetting As OVDS.Parameter.CUserReferGroupSetting


            'mapping data
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New OVDS.CUserInfo

            With dest
                ' AuthUserSetting is always replaced by a freshly built object, so an overwritten
                ' slot keeps nothing from its earlier setting block; the reference licence step
                ' below relies on running after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then

                    ' UserAuthData is written in place and is not created here, so dest must
                    ' already hold one.
                    With .UserAuthData

                        ' Only card authentication data is carried over; for any other
                        ' DeviceAuthMethod the fields of dest.UserAuthData are left as they were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' CardAuthData is copied only in the card case, because
                            ' ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                ' When source has no AuthCounter, dest keeps its own; otherwise a new counter
                ' object replaces it and each list is rebuilt item by item in source order.
                If source.AuthCounter IsNot Nothing Then

                    .AuthCounter = New OVDS.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        j = 0
                        .TotalCounterList = New OVDS.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New OVDS.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New OVDS.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New OVDS.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New OVDS.Parameter.CSizeCounterCollection

                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'init new member
                With .AuthUserSetting.ReferLicence
                    ' This block reads source.AuthUserSetting.ReferLicence, which must be
                    ' set.
                    objReferLevelSetting = .ReferLevelSetting
                    objReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    objReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                    objReferGroupSetting = .ReferGroupSetting

                    ' Twenty group entries numbered "1" to "20" are appended to the ReferGroupList
                    ' of the setting object built above, with no other group field taken from the
                    ' source.
                    For intReferGroupNo = 1 To 20
                        objReferLicenceGroup = New OVDS.Parameter.CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = intReferGroupNo.ToString
                        objReferGroupSetting.ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End With

                ' EditFlag is mapped from the V64 enum to the V613 enum by CCommon.GetEditFlag,
                ' and the counter clear request is copied as is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the V64 setting block into dest, creating it when dest is Nothing; ByRef lets a
        ''' caller's variable receive the new object. Nested blocks such as TotalPrint and
        ''' FunctionLimit are written in place and are not created here. ReferLicence and
        ''' CardAuthData are not copied by this method.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As IVDS.Parameter.CAuthUserSetting, ByRef dest As OVDS.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As OVDS.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New OVDS.Parameter.CAuthUserSetting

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
                    ' On a colour device the three colour limits are copied as is. On a monochrome
                    ' device "BlackOnly" becomes "All"; for example, EnablePrint2 "BlackOnly" is
                    ' stored as "All", and any other value is copied unchanged.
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
                    ' The scan and fax send limits are copied unchanged whatever IsMonochrome is.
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
        ''' Creates dest when it is Nothing and copies the counter type and count; ConvertItem
        ''' always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As IVDS.Parameter.CTypeCounter, ByRef dest As OVDS.Parameter.CTypeCounter) As OVDS.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New OVDS.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for a paper size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As IVDS.Parameter.CSizeCounter, ByRef dest As OVDS.Parameter.CSizeCounter) As OVDS.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New OVDS.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
