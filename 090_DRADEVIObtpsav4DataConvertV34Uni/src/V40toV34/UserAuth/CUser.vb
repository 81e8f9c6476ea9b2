' Converts V40 user authentication records into V34 records. CreateCollection builds a fresh V34
' list, and MoveCollection overwrites existing V34 slots from a start index onward; both work
' through ConvertItem. ConvertItem rebuilds the user setting with ConvertAuthUserSetting and each
' counter list with ConvertTypeCounter or ConvertSizeCounter. It also copies the refer level and
' appends twenty numbered refer groups that are not taken from the source. The edit flag is mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports V34UserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Common

Namespace V40toV34.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Builds a new V34 list with one converted entry per source entry, in the same order. A
        ''' Nothing source entry adds Nothing to the list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection) As V34UserAuth.CUserInfoCollection
            Dim list As V34UserAuth.CUserInfoCollection = New V34UserAuth.CUserInfoCollection
            Dim temp As V40UserAuth.CUserInfo = Nothing

            ' temp takes each source entry in turn; a Nothing sourceList throws at the For Each.
            For Each temp In sourceList

                list.Add(ConvertItem(temp, Nothing))

            Next

            Return list

        End Function


        ''' <summary>
        ''' Writes converted source users into existing destList entries at or after intStartIndex
        ''' and returns how many it wrote. destList itself is not replaced; only the objects it
        ''' holds are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection, ByRef destList As V34UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim index As Integer

            ' array collects the dest indices that may be overwritten, arrayIndex counts them, and
            ' UpDate counts the writes done.
            Dim array As Integer() = Nothing
            Dim arrayIndex As Integer = 0
            Dim UpDate As Integer = 0

            Dim temp As V40UserAuth.CUserInfo = Nothing

            With destList

                ' Slots are gathered only when intStartIndex is at most the last index of destList;
                ' otherwise nothing is written and 0 is returned.
                If intStartIndex < .Count Then
                    For index = intStartIndex To .Count - 1
                        ' Each V34 flag is compared against the V40 Appended and Deleted enum
                        ' members. For example, with intStartIndex 0 and flags at indices 0 to 2
                        ' matching Deleted, Registered and Appended, array becomes {0, 2} and
                        ' arrayIndex becomes 2.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per slot and keeps the indices
                                ' already stored.
                                ReDim Preserve array(arrayIndex)
                                array(arrayIndex) = index
                                arrayIndex += 1
                        End Select
                    Next

                    If arrayIndex > 0 Then

                        For Each temp In sourceList
                            ' Unlike CTrack, only Registered and Modified source entries qualify
                            ' here; Appended and any other flag are skipped and take no slot. With
                            ' the two slots above, source flags Appended, Registered, Modified,
                            ' Registered put the second entry into slot 0 and the third into slot
                            ' 2, and the fourth entry stops the loop.
                            Select Case temp.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' The check comes before the write, so qualifying entries
                                    ' beyond the collected slots are dropped; the returned count
                                    ' tells the caller how many went in.
                                    If UpDate >= arrayIndex Then Exit For
                                    ' The slot object is filled in place and the return value is
                                    ' ignored. Its AuthUserSetting is always replaced, and its
                                    ' AuthCounter only when the source has one.
                                    ConvertItem(temp, .Item(array(UpDate)))

                                    UpDate += 1
                            End Select
                        Next


                    End If
                End If
            End With

            ' The result is 0 when intStartIndex is past the end, no slot matched, or no source
            ' entry qualified.
            Return UpDate

        End Function

        ''' <summary>
        ''' Converts one V40 user into a V34 user, creating the target when dest is Nothing. The
        ''' same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V40UserAuth.CUserInfo, ByVal dest As V34UserAuth.CUserInfo) As V34UserAuth.CUserInfo
            Dim index As Integer
            Dim objCommonReferLicenceGroup As V34Parameter.CUserReferLicenceGroup
            Dim objV34UserInfo As V34UserAuth.CUserInfo
            Dim objV34AuthUserSetting As V34Parameter.CAuthUserSetting
            Dim objV34AuthCounter As V34Parameter.CAuthCounter
            Dim objV34TypeCounter As V34Parameter.CTypeCounter
            Dim intCounter As Integer
            Dim intCopy As Integer
            Dim intScanFax As Integer
            Dim intSizeCounter As Integer
            Dim objV34ReferLevelSetting As V34Parameter.CUserReferLevelSetting
            Dim objV34ReferGroupSetting As V34Parameter.CUserReferGroupSetting

            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            Else

                'V34領域確保
                If dest Is Nothing Then
                    ' dest is ByVal, so a new object reaches the caller only through the return
                    ' value.
                    dest = New V34UserAuth.CUserInfo
                End If

                ' objV34UserInfo refers to the same object as dest, so every write below lands in
                ' dest. Its AuthUserSetting is then replaced by a fresh object from
                ' ConvertAuthUserSetting, which reads source.AuthUserSetting without a Nothing
                ' check.
                objV34UserInfo = dest

                'UserSetting設定

                objV34UserInfo.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                'Counterを一度に設定
                If Not source.AuthCounter Is Nothing Then
                    ' When the source has no counter, the AuthCounter of dest is left as it was.
                    ' Otherwise a new one is built, so no previous counter list survives.
                    objV34UserInfo.AuthCounter = New V34Parameter.CAuthCounter

                    With objV34UserInfo.AuthCounter
                        '基本設定
                        .AuthNo = source.AuthCounter.AuthNo
                        ' These values come from source.AuthCounter, an object separate from
                        ' source.AuthUserSetting, which also carries AuthNo and UserType.
                        .UserType = source.AuthCounter.UserType

                        '　＜一括設定：カウンター＞
                        '　TotalCounterList
                        index = 0

                        'CUserTypeCounter分ループ
                        .TotalCounterList = New V34Parameter.CTypeCounterCollection
                        ' Each counter list starts empty and is filled in source order; the source
                        ' lists are read without a Nothing check.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        'CopyCounterList設定
                        .CopyCounterList = New V34Parameter.CTypeCounterCollection

                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        '　PrintCounterList
                        .PrintCounterList = New V34Parameter.CTypeCounterCollection

                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        '　ScanFaxCounterList
                        .ScanFaxCounterList = New V34Parameter.CTypeCounterCollection
                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        '　TotalSizeCounterList
                        .TotalSizeCounterList = New V34Parameter.CSizeCounterCollection
                        'CUserSizeCounter分ループ
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            'V34.CTypeCounterを設定する
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is copied
                ' here into the new setting. ReferLicence and ReferLevelSetting must exist on both
                ' sides.
                With objV34UserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With objV34UserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' No source data is read for refer groups. The Do loop runs its body before
                    ' testing, so intSizeCounter takes the values 1 through 20 and exactly twenty
                    ' entries are appended, after any entries the new setting already holds.
                    intSizeCounter = 1
                    Do
                        objCommonReferLicenceGroup = New V34Parameter.CUserReferLicenceGroup
                        ' ReferGroupNo is set to the decimal text of the counter, "1" up to "20";
                        ' no other member of the group is set.
                        objCommonReferLicenceGroup.ReferGroupNo = intSizeCounter.ToString
                        .ReferGroupList.Add(objCommonReferLicenceGroup)
                        intSizeCounter += 1
                    Loop Until intSizeCounter > 20
                End With

                ' The V40 flag is mapped through CCommon.GetEditFlag into the V34 flag type.
                objV34UserInfo.EditFlag = CCommon.GetEditFlag(source.EditFlag)

                objV34UserInfo.IsExecuteCounterClear = source.IsExecuteCounterClear


                'Return
                Return dest

            End If

        End Function

        ''' <summary>
        ''' Copies identity, password, track link, function limits and print limits into the target,
        ''' creating the target when it is Nothing; a Nothing variable passed ByRef receives the new
        ''' object. ReferLicence is left to ConvertItem.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As V40Parameter.CAuthUserSetting, _
                                                      ByRef objV34AuthUserSetting As V34Parameter.CAuthUserSetting) As V34Parameter.CAuthUserSetting
            If objV34AuthUserSetting Is Nothing Then
                objV34AuthUserSetting = New V34Parameter.CAuthUserSetting
            End If

            With objV34AuthUserSetting
                ' objV40AuthUserSetting is read without a Nothing check, so a missing source
                ' throws here.
                .AuthNo = objV40AuthUserSetting.AuthNo
                .UserType = objV40AuthUserSetting.UserType
                .Address = objV40AuthUserSetting.Address
                .UserName = objV40AuthUserSetting.UserName
                .OverWritePassword = objV40AuthUserSetting.OverWritePassword
                .Password = objV40AuthUserSetting.Password
                .TargetTrackType = objV40AuthUserSetting.TargetTrackType
                .TrackID = objV40AuthUserSetting.TrackID
                .TrackName = objV40AuthUserSetting.TrackName
                '  MFPREQ9285 機能制限対応
                With .FunctionLimit
                    ' All six function limit flags are copied one to one.
                    .IsEnablePrint = objV40AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV40AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV40AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV40AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV40AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV40AuthUserSetting.FunctionLimit.IsEnableBox
                End With
                ' TotalPrint and the other nested V34 objects are written into, not created, so
                ' they must already exist on the target.
                With .TotalPrint
                    .Limit = objV40AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV40AuthUserSetting.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = objV40AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV40AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV40AuthUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = objV40AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV40AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV40AuthUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = objV40AuthUserSetting.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    ' IsLimitOn with Limit and LimitOn with LimitValue are copied independently,
                    ' with no check that they agree.
                    .IsLimitOn = objV40AuthUserSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV40AuthUserSetting.BoxNumberLimit.Limit
                    .LimitOn = objV40AuthUserSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV40AuthUserSetting.BoxNumberLimit.LimitValue
                End With
            End With

            Return objV34AuthUserSetting

        End Function

        Public Shared Function ConvertTypeCounter(ByVal objV40UserTypeCounter As V40Parameter.CTypeCounter, _
                                                  ByRef objV34UserTypeCounter As V34Parameter.CTypeCounter) As V34Parameter.CTypeCounter
            ' Performs the same copy as CTrack.ConvertTypeCounter on the same parameter types,
            ' creating the target when it is Nothing.
            If objV34UserTypeCounter Is Nothing Then
                objV34UserTypeCounter = New V34Parameter.CTypeCounter
            End If

            With objV34UserTypeCounter
                .CounterType = objV40UserTypeCounter.CounterType
                .Count = objV40UserTypeCounter.Count
            End With


            Return objV34UserTypeCounter

        End Function

        Public Shared Function ConvertSizeCounter(ByVal objV40UserSizeCounter As V40Parameter.CSizeCounter, _
                                                  ByRef objV34UserSizeCounter As V34Parameter.CSizeCounter) As V34Parameter.CSizeCounter
            ' Size counters follow the same pattern: SizeCode and Count are copied unchanged into
            ' a target that is created when it is Nothing.
            If objV34UserSizeCounter Is Nothing Then
                objV34UserSizeCounter = New V34Parameter.CSizeCounter
            End If

            With objV34UserSizeCounter
                .SizeCode = objV40UserSizeCounter.SizeCode
                .Count = objV40UserSizeCounter.Count
            End With

            Return objV34UserSizeCounter

        End Function


    End Class

End Namespace
