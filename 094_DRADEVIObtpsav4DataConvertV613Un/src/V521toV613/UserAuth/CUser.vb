' Converts V521 user authentication records into V613 ones, either as a new collection or by
' overwriting chosen entries of an existing V613 list. CreateCollection and MoveCollection both
' pass each record to ConvertItem. ConvertItem hands the settings block to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome and oAppOption
' are threaded from the entry points down to ConvertAuthUserSetting, where IsMonochrome rewrites
' black-only limits. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V521toV613.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Nothing is passed as the destination, so each source record becomes a brand-new V613
        ''' object. A Nothing element makes ConvertItem return Nothing, and that Nothing is still
        ''' added, so the result keeps the source's count and order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CUserInfoCollection
            Dim coll As New CUserInfoCollection
            For Each uInfo As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                coll.Add(CUser.ConvertItem(uInfo, Nothing, oAppOption, IsMonochrome))
            Next
            Return coll
        End Function
        ''' <summary>
        ''' Overwrites existing entries in place instead of appending. From intStartIndex onward it
        ''' collects the indexes whose V613 flag is Delete or Edit, then fills those slots in order
        ''' with source records flagged Registered or Modified, and returns how many it filled.
        ''' Example: intStartIndex 2 with flags Edit, another flag and Delete at indexes 2 to 4
        ''' selects slots 2 and 4. Source records Modified, other, Registered then fill slot 2 with
        ''' the first and slot 4 with the third, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
                                              As Integer

            Dim i As Integer
            Dim j As Integer
            ' Grown one element at a time with ReDim Preserve. It stays Nothing when no slot
            ' qualifies, so it is only read after the j > 0 check.
            Dim companyList() As Integer = Nothing

            j = 0
            Dim intCount As Integer = 0
            Dim seqDst As DataObjectV613.Device.UserAuth.CUserInfoCollection = destList
            Dim intEndIndex As Integer

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= seqDst.Count - 1 Then
                For i = intStartIndex To seqDst.Count - 1
                    Select Case seqDst.Item(i).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete, _
                             DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit

                            ReDim Preserve companyList(j)
                            companyList(j) = i
                            j += 1
                    End Select
                Next
                ' With no Delete or Edit slot, the source is never scanned and 0 is returned.
                If j > 0 Then
                    For Each uInfp As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                        Select Case uInfp.EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is filled, so extra source
                                ' records are ignored. If the source runs short, the remaining
                                ' slots keep their old contents and the result is below j.
                                If intCount >= j Then Exit For
                                ' The return value is not needed because ConvertItem fills the
                                ' passed slot object itself, and that object stays in the list.
                                ConvertItem(uInfp, seqDst(companyList(intCount)), oAppOption, IsMonochrome)
                                intCount += 1
                        End Select

                    Next
                End If
            End If


            seqDst = Nothing

            Return intCount
        End Function
        ''' <summary>
        ''' A Nothing source yields Nothing and a Nothing dest gets a fresh object; otherwise the
        ''' given dest is mutated and returned. Parts the source lacks leave what dest already held,
        ''' such as a missing counter block or non-card auth data.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV613.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CUserInfo

            Dim i As Integer
            Dim intOverCount As Integer
            Dim referGroup As CUserReferLicenceGroup

            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New DataObjectV613.Device.UserAuth.CUserInfo()
                Else

                End If
            End If

            'BCSC10-2186対応
            'ConvertAuthUserSettingメソッド内で、初期値設定しないよう引数を追加 2018.10.01
            With dest
                ' Nothing is passed as the target, so dest always gets a new settings object and
                ' any settings it held before are replaced, not merged. This must run before the
                ' card data and refer-licence steps below, which write into that new object.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other method
                        ' string, UserAuthData keeps its existing values. The With block expects
                        ' dest to already hold a UserAuthData instance, since none is created
                        ' here.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            'Bridge対応 2019.03.13
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                Else

                End If

                If source.AuthCounter IsNot Nothing Then

                    ' When the source has counters, the counter block is rebuilt from scratch and
                    ' a reused dest loses its old counters. When the source has none, dest's
                    ' existing block is left as it was.
                    .AuthCounter = New DataObjectV613.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0

                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is converted element by element in source order.
                        ' The source lists are read without Nothing checks, so they must exist
                        ' whenever AuthCounter does.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                Else

                End If

                ' Copied here because ConvertAuthUserSetting does not touch ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'Monochrome対応 ReferGroupは常に 1-20
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" to "20" as strings, whatever groups the
                    ' source has. Do...Loop While runs the body before testing, so the counter
                    ' goes from 1 to 21 and the last group added is "20".
                    intOverCount = 1
                    Do
                        referGroup = New CUserReferLicenceGroup
                        referGroup.ReferGroupNo = intOverCount.ToString
                        .ReferGroupList.Add(referGroup)
                        intOverCount += 1
                    Loop While (intOverCount <= 20)
                End With
                ' Mapped through the shared V521-to-V613 helper, since the two edit-flag enums are
                ' separate types.
                .EditFlag = DataConvertV613.UnityToUnity.V521toV613.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies every user setting field from source into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, a caller's variable is set to the new object. source and its
        ''' nested blocks are read without checks, so they must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting()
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
                .SynchronizedTrack = source.SynchronizedTrack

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
                    'BCSC10-2202
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    'Monochrome対応
                    If IsMonochrome = False Then
                        ' On colour targets these three limits are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For monochrome targets, a "BlackOnly" limit becomes "All" and any other
                        ' value passes through. Example: EnableCopy2 "BlackOnly" yields "All",
                        ' while any other string stays as it is.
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
                    ' The scan and fax-send limits are copied as they are, whatever IsMonochrome
                    ' is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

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

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter

            ' Reuses dest when given and creates it otherwise. Being ByRef, a caller's variable
            ' receives the new instance. source must not be Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter()
            Else

            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter

            ' Same reuse-or-create pattern as ConvertTypeCounter, copying the size code and its
            ' count.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter()
            Else

            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
