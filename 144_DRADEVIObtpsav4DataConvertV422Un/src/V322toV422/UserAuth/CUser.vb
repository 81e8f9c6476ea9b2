' Converts V322 user authentication records into V422 ones. CreateCollection builds new users,
' while MoveCollection writes converted users into existing destination entries flagged Appended
' or Modified. Both go through ConvertItem, which copies the auth setting through
' ConvertAuthUserSetting, copies the auth data, and copies the usage counters through
' ConvertTypeCounter and ConvertSizeCounter. It then adds twenty numbered refer groups and maps
' the edit flag. The sub-converters create their destination when given Nothing and fill it
' otherwise, so the same code serves both fresh and in-place conversion.
Imports TSEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports TSUserAuth = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports TSUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DOUserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DOEnum = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DOUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV42.Common.CCommon

Namespace V322toV422.UserAuth

    Public Class CUser


        ''' <summary>
        ''' Each source user becomes a new V422 user, because ConvertItem receives Nothing as dest.
        ''' Items keep the source order. A Nothing source entry adds a Nothing item, since
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As TSUserAuth.CUserInfoCollection) As DOUserAuth.CUserInfoCollection
            Dim dest As New DOUserAuth.CUserInfoCollection
            For Each it As TSUserAuth.CUserInfo In sourceList
                dest.Add(ConvertItem(it, Nothing))
            Next
            Return dest

        End Function

        ''' <summary>
        ''' Overwrites the Appended or Modified entries of destList from intStartIndex onward, in
        ''' place, with converted source users flagged Registered, Appended or Modified, pairing
        ''' them in order. It returns how many were written. Example: with intStartIndex 2 and
        ''' destList flags Appended, Registered, Modified at indexes 2, 3 and 4, the slots are {2,
        ''' 4}. Source flags Deleted, Registered, Appended, Modified then put the second user into
        ''' index 2 and the third into index 4, skip the fourth, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As TSUserAuth.CUserInfoCollection, _
                                              ByRef destList As DOUserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            Dim intCountEdit As Integer
            Dim Item As TSUserAuth.CUserInfo
            Dim arEditList() As Integer = Nothing
            intCountEdit = 0
            Dim edit As Integer = 0
            With destList
                ' Only runs when at least one entry lies from intStartIndex to the end. Otherwise
                ' it returns 0 and changes nothing.
                If intStartIndex < .Count Then
                    'Create EditList
                    For intCount = intStartIndex To .Count - 1
                        ' Only Appended and Modified entries become slots; Registered, Deleted and
                        ' other entries keep their content.
                        Select Case .Item(intCount).EditFlag
                            Case DOEnum.EEditFlag.Appended, DOEnum.EEditFlag.Modified
                                ' The slot array grows by one for each match, so it holds the
                                ' destination indexes in ascending order.
                                ReDim Preserve arEditList(intCountEdit)
                                arEditList(intCountEdit) = intCount
                                intCountEdit = intCountEdit + 1
                        End Select
                    Next

                    If intCountEdit > 0 Then
                        For Each Item In sourceList
                            Select Case Item.EditFlag
                                Case TSEnum.EEditFlag.Registered, TSEnum.EEditFlag.Appended, TSEnum.EEditFlag.Modified
                                    ' The n-th qualifying source user fills the n-th collected
                                    ' slot. NoAction, ADD or Update users beyond the number of
                                    ' slots are not written, and the loop stops at the last
                                    ' slot.
                                    If edit >= intCountEdit Then Exit For
                                    ' ConvertItem fills the object that destList already holds at
                                    ' that index, so its return value is not needed and the list
                                    ' keeps the same object there.
                                    ConvertItem(Item, .Item(arEditList(edit)))
                                    edit = edit + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Equals the number of slots filled. It is 0 when intStartIndex is at or past the end
            ' or when no slot was found, and it never exceeds the slot count.
            Return edit
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it first when it
        ''' is Nothing, and returns it. The refer settings read source.AuthUserSetting without a
        ''' check, so every source user must have it set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As TSUserAuth.CUserInfo, ByVal dest As DOUserAuth.CUserInfo) As DOUserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New DOUserAuth.CUserInfo
            End If

            Dim intCount As Integer
            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' A new setting object is built instead of filling dest's current one, so an
                    ' existing destination user has its AuthUserSetting replaced.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' These values go into the UserAuthData object that dest already holds; no
                    ' such object is created here.
                    With .UserAuthData
                        ' For "BiometricAuth", the auth number, data, size, card type and card
                        ' auth data all keep whatever dest already held.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card auth data goes into the AuthUserSetting set just above, and
                            ' it is taken from the source's AuthUserSetting, not from
                            ' UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter and fresh collections replace whatever dest had, so its
                    ' earlier counters are dropped. Each entry is converted into a new object in
                    ' source order, and an empty source list gives an empty collection.
                    .AuthCounter = New DOUserAuthParameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intCount = 0
                        .TotalCounterList = New DOUserAuthParameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New DOUserAuthParameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New DOUserAuthParameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DOUserAuthParameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New DOUserAuthParameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If
                ' The refer level is copied from the source; the refer groups below are not.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ReferGroup As DOUserAuthParameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20", as strings, are appended to the current
                    ' ReferGroupList. They are not taken from the source, and existing entries are
                    ' not cleared.
                    For intCount = 1 To 20
                        ReferGroup = New DOUserAuthParameter.CUserReferLicenceGroup
                        ReferGroup.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(ReferGroup)
                    Next
                End With
                ' The edit flag is converted through GetEditFlag from the imported CCommon, and
                ' the counter clear request is copied as it is.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies identity, password, tracking, function limits, print limits, color send and box
        ''' number limits field by field. dest is ByRef, so a newly created object is also returned
        ''' through it. Nested objects such as FunctionLimit are written into the ones dest already
        ''' holds, and each matching source sub-object must be set.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As TSUserAuthParameter.CAuthUserSetting, ByRef dest As DOUserAuthParameter.CAuthUserSetting) As DOUserAuthParameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DOUserAuthParameter.CAuthUserSetting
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

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan


                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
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
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' from its own source field.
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
        ''' Creates dest when it is Nothing, copies the counter type and count, and returns dest.
        ''' ConvertItem always passes Nothing, so each call from there yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As TSUserAuthParameter.CTypeCounter, _
                                                           ByRef dest As DOUserAuthParameter.CTypeCounter) As DOUserAuthParameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DOUserAuthParameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works the same way for size counters: the size code and count are copied into a new or
        ''' given dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As TSUserAuthParameter.CSizeCounter, _
                                                           ByRef dest As DOUserAuthParameter.CSizeCounter) As DOUserAuthParameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DOUserAuthParameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
