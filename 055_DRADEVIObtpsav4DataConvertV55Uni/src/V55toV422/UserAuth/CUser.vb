' Converts V55 user-authentication data objects into their V422 counterparts. CreateCollection
' builds a new V422 collection, while MoveCollection writes into usable slots of an existing one.
' Both hand each user to ConvertItem, which fills or creates one V422 user. ConvertItem passes the
' settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Those helpers create their target when given Nothing, and ConvertItem always
' passes Nothing, so every nested object it stores is newly built.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV422.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace V55toV422.UserAuth

    ''' <summary>
    ''' CUserクラスオブジェクトへのキャスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionをCUserInfoCollectionにキャストする。
        ''' </summary>
        ''' <param name="sourceList">変換元CUserInfoCollectionクラス</param>
        ''' <returns>変換後CUserInfoCollectionクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.CUserInfoCollection

            ' The result collection is always new. An empty source gives an empty collection, and
            ' a Nothing entry in the source is added as Nothing because ConvertItem returns
            ' Nothing for it.
            Dim convertDestDeviceUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim tempUserInfo As DataObjectV55.Device.UserAuth.CUserInfo

            For Each tempUserInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem create a separate V422 user
                ' object for each entry.
                convertDestDeviceUserList.Add(CUser.ConvertItem(tempUserInfo, Nothing, oAppOption))
            Next

            Return convertDestDeviceUserList

        End Function

        ''' <summary>
        ''' Overwrites existing users in destList with converted source users and returns how many
        ''' were written, from 0 up to the number of usable slots found. Slots are taken from
        ''' intStartIndex onward, in index order, and only where the V422 entry is Registered or
        ''' Appended. destList itself is never replaced; its items are changed in place through
        ''' ConvertItem.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim lngLoop1, intCount As Integer
            ' Holds the destList indexes chosen as write slots. It grows one element at a time
            ' with ReDim Preserve, and intCount is its length.
            Dim arIndexList() As Integer = Nothing
            intCount = 0

            ' Index of the next unused entry in arIndexList. At the end it is the number of source
            ' users written.
            Dim inti As Integer = 0
            Dim tempUserInfo As DataObjectV55.Device.UserAuth.CUserInfo


            With destList
                ' The slot scan runs only when intStartIndex is at most Count - 1. For example, with
                ' Count = 5 and intStartIndex = 1, indexes 1 to 4 are scanned. With intStartIndex
                ' = 5, nothing is done.
                If intStartIndex <= .Count - 1 Then
                    For lngLoop1 = intStartIndex To .Count - 1
                        ' Registered and Appended entries fall through to be recorded. Any other
                        ' flag jumps to Skip1, so its index is not kept.
                        Select Case .Item(lngLoop1).EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended 'Add
                            Case Else
                                GoTo Skip1
                        End Select
                        ReDim Preserve arIndexList(intCount)
                        arIndexList(intCount) = lngLoop1
                        intCount = intCount + 1
Skip1:
                    Next

                    ' With no usable slot the source is never read and 0 is returned.
                    If intCount > 0 Then

                        For Each tempUserInfo In sourceList
                            ' Only NoneEdit, Add and Modify source entries are written, each into
                            ' the next recorded slot in order, until the slots run out. Other
                            ' entries do not consume a slot.
                            Select Case tempUserInfo.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: slots recorded at indexes 1, 3 and 4 give intCount
                                    ' 3. Source flags Modified, other, Appended, Registered,
                                    ' Appended fill slots 1, 3 and 4. The fifth entry then finds
                                    ' inti = 3 and stops the loop, so 3 is returned.
                                    If inti >= intCount Then Exit For
                                    ' The existing item is passed as the target, so ConvertItem
                                    ' fills it in place instead of creating a new one, and its
                                    ' return value is not needed here.
                                    ConvertItem(tempUserInfo, .Item(arIndexList(inti)), oAppOption)
                                    inti = inti + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Still 0 when intStartIndex is past the end or when no slot qualifies.
            Return inti

        End Function

        ''' <summary>
        ''' 現在のCUserInfoクラスオブジェクトをCUserInfoクラスオブジェクトにキャスト
        ''' </summary>
        ''' <returns>ユーザ認証情報格納クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing without touching dest, even when a dest was
            ' supplied.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is passed ByVal, so a user created here reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.CUserInfo
            End If

            Dim i, k As Integer
            Dim userRefLicenceGroup As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest

                ' AuthUserSetting is always replaced by a newly built setting, even when dest
                ' already had one. It has to be set first because the card data below and the
                ' refer-licence blocks further down write into it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other
                        ' DeviceAuthMethod the target's UserAuthData is left unchanged and
                        ' CardAuthData is not copied.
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

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any counter already in dest. When
                    ' source.AuthCounter is Nothing, the target's counters are left unchanged.
                    .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'TotalCouterList
                        i = 0
                        ' Each of the five lists is created anew and then filled by converting the
                        ' source entries one by one in order. Entries therefore never accumulate
                        ' across calls, and a source list with Count 0 leaves its new collection
                        ' empty.
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Refer level values come straight from the source setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The group list is not copied from the source. Twenty groups numbered "1" to
                    ' "20" are appended in ascending order to the list of the newly created
                    ' setting.
                    For k = 1 To 20
                        userRefLicenceGroup = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userRefLicenceGroup.ReferGroupNo = k.ToString
                        .ReferGroupList.Add(userRefLicenceGroup)
                    Next
                End With

                ' The V55 edit flag goes through CCommon.GetEditFlag instead of a direct copy,
                ' because the two versions declare separate EEditFlag enums.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies a V55 settings block into a V422 one and returns that same object. When dest is
        ''' Nothing a new target is created, and because dest is ByRef the caller's variable then
        ''' points at it as well.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest

                ' Scalar account fields, the password among them, are copied as they are.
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


                ' Limit blocks are copied field by field into the target's existing sub-objects,
                ' so dest must already hold them.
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
                    ' These five flags are overwritten below from the string settings. Only
                    ' IsEnableBox through IsEnableWebBrowser keep their copied values.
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

                    With source.FunctionLimit

                        ' Each string flag maps to False only when it equals "Off", and any other
                        ' value gives True. Example: EnablePrint2 = "On" sets IsEnablePrint to
                        ' True, whatever IsEnablePrint was in the source.
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' These three permissions are forced to True after the copies above, so
                        ' the source values of ColorSend.IsSend, ColorPrint.IsPrint and
                        ' BwPrint.IsPrint never reach the target.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    End With

                End With

                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied separately,
                ' with no check that they agree.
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
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing. Because dest
        ''' is ByRef, a new object is also handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying SizeCode in place of
        ''' CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With
            Return dest
        End Function

    End Class
End Namespace
