' Converts V32 user info objects into V31 user info objects, in the same three-step shape as the
' track converter. CreateCollection builds a new list, MoveCollection overwrites chosen existing
' entries, and ConvertItem fills one entry. ConvertItem takes its settings from
' ConvertAuthUserSetting and each counter from ConvertTypeCounter or ConvertSizeCounter, then sets
' the refer-level values and adds numbered refer groups. The import aliases name the V31 and V32
' UserAuth and Parameter namespaces, and the Common import supplies CCommon for mapping edit
' flags.
Imports DRADEVIO.bt.psa.v3
Imports V31UserAuth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V31Parameter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports V32Parameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common

Namespace V32toV31.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Source order is kept, with one converted entry per source entry. A Nothing entry adds
        ''' Nothing, an empty source gives an empty list, and a Nothing sourceList throws at the For
        ''' Each.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection) As V31UserAuth.CUserInfoCollection
            Dim list As V31UserAuth.CUserInfoCollection = New V31UserAuth.CUserInfoCollection
            Dim temp As V32UserAuth.CUserInfo = Nothing

            For Each temp In sourceList

                list.Add(ConvertItem(temp, Nothing))

            Next

            Return list

        End Function


        ''' <summary>
        ''' Destination slots are picked by comparing each EditFlag with the V32 enum values
        ''' Appended and Deleted. Only source entries flagged Registered or Modified fill them, in
        ''' order, and the return value counts the slots written. Example: from intStartIndex,
        ''' destination flags Deleted, Registered, Appended give slots at the first and third
        ''' positions. Source flags Modified, Appended, Registered, Registered fill them with the
        ''' first and third source entries, the fourth ends the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V32UserAuth.CUserInfoCollection, ByRef destList As V31UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim index As Integer

            Dim array As Integer() = Nothing
            Dim arrayIndex As Integer = 0
            Dim UpDate As Integer = 0

            Dim temp As V32UserAuth.CUserInfo = Nothing

            With destList

                ' Slots are gathered only when intStartIndex is at most the last index of destList;
                ' otherwise nothing is written and 0 is returned.
                If intStartIndex < .Count Then
                    For index = intStartIndex To .Count - 1
                        Select Case .Item(index).EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' One element is added per match, so array holds arrayIndex
                                ' indexes in ascending order.
                                ReDim Preserve array(arrayIndex)
                                array(arrayIndex) = index
                                arrayIndex += 1
                        End Select
                    Next

                    If arrayIndex > 0 Then

                        For Each temp In sourceList
                            Select Case temp.EditFlag
                                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' This is checked only for matching entries. Excess matching
                                    ' source entries are dropped, and entries with other flags
                                    ' never end the loop early.
                                    If UpDate >= arrayIndex Then Exit For
                                    ' The existing slot object is filled in place, so
                                    ' ConvertItem's return value is not needed.
                                    ConvertItem(temp, .Item(array(UpDate)))

                                    UpDate += 1
                            End Select
                        Next


                    End If
                End If
            End With

            Return UpDate

        End Function

        Public Shared Function ConvertItem(ByVal source As V32UserAuth.CUserInfo, ByVal dest As V31UserAuth.CUserInfo) As V31UserAuth.CUserInfo
            Dim index As Integer
            Dim objCommonReferLicenceGroup As V31Parameter.CUserReferLicenceGroup
            Dim objV31UserInfo As V31UserAuth.CUserInfo
            Dim objV31AuthUserSetting As V31Parameter.CAuthUserSetting
            Dim objV31AuthCounter As V31Parameter.CAuthCounter
            Dim objV31TypeCounter As V31Parameter.CTypeCounter
            Dim intCounter As Integer
            Dim intCopy As Integer
            Dim intScanFax As Integer
            Dim intSizeCounter As Integer
            Dim objV31ReferLevelSetting As V31Parameter.CUserReferLevelSetting
            Dim objV31ReferGroupSetting As V31Parameter.CUserReferGroupSetting

            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            Else

                'V31領域確保
                If dest Is Nothing Then
                    dest = New V31UserAuth.CUserInfo
                End If

                ' objV31UserInfo and dest refer to the same object, so returning dest hands back
                ' everything set through objV31UserInfo.
                objV31UserInfo = dest

                'UserSetting設定

                objV31UserInfo.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                'Counterを一度に設定
                If Not source.AuthCounter Is Nothing Then
                    ' A source without AuthCounter leaves the destination's existing AuthCounter
                    ' in place. Otherwise a new one replaces it and its five lists are rebuilt in
                    ' source order. A Nothing source list throws when its Count is read.
                    objV31UserInfo.AuthCounter = New V31Parameter.CAuthCounter

                    With objV31UserInfo.AuthCounter
                        '基本設定
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '　＜一括設定：カウンター＞
                        '　TotalCounterList
                        index = 0

                        'CUserTypeCounter分ループ
                        .TotalCounterList = New V31Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        'CopyCounterList設定
                        .CopyCounterList = New V31Parameter.CTypeCounterCollection

                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        '　PrintCounterList
                        .PrintCounterList = New V31Parameter.CTypeCounterCollection

                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        '　ScanFaxCounterList
                        .ScanFaxCounterList = New V31Parameter.CTypeCounterCollection
                        'CUserTypeCounter分ループ
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        '　TotalSizeCounterList
                        .TotalSizeCounterList = New V31Parameter.CSizeCounterCollection
                        'CUserSizeCounter分ループ
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            'V31.CTypeCounterを設定する
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next

                    End With

                End If

                ' Refer-level values are written into the ReferLicence of the AuthUserSetting just
                ' created by ConvertAuthUserSetting. That new object must supply ReferLicence and
                ' ReferLevelSetting, and the source must have them too.
                With objV31UserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With objV31UserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The loop body runs before the test, so intSizeCounter goes from 1 to 20 and
                    ' adds 20 groups numbered "1" to "20" as strings. The source's
                    ' ReferGroupSetting is not read. The groups are appended to whatever the new
                    ' setting's ReferGroupList already holds.
                    intSizeCounter = 1
                    Do
                        objCommonReferLicenceGroup = New V31Parameter.CUserReferLicenceGroup
                        objCommonReferLicenceGroup.ReferGroupNo = intSizeCounter.ToString
                        .ReferGroupList.Add(objCommonReferLicenceGroup)
                        intSizeCounter += 1
                    Loop Until intSizeCounter > 20
                End With

                ' The V32 and V31 entries carry the flag as different enum types, so it is mapped
                ' through CCommon.GetEditFlag.
                objV31UserInfo.EditFlag = CCommon.GetEditFlag(source.EditFlag)

                objV31UserInfo.IsExecuteCounterClear = source.IsExecuteCounterClear


                'Return
                Return dest

            End If

        End Function

        ''' <summary>
        ''' Copies identity, password, track link, function limit and print limit values into a
        ''' given or new destination. Because the parameter is ByRef, a variable holding Nothing is
        ''' set to the new object. The nested With blocks need FunctionLimit, TotalPrint, BwPrint,
        ''' ColorPrint, ColorSend and BoxNumberLimit to exist on both sides, or the assignment
        ''' throws.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As V32Parameter.CAuthUserSetting, _
                                                      ByRef objV31AuthUserSetting As V31Parameter.CAuthUserSetting) As V31Parameter.CAuthUserSetting
            If objV31AuthUserSetting Is Nothing Then
                objV31AuthUserSetting = New V31Parameter.CAuthUserSetting
            End If

            With objV31AuthUserSetting
                .AuthNo = objV32AuthUserSetting.AuthNo
                .UserType = objV32AuthUserSetting.UserType
                .Address = objV32AuthUserSetting.Address
                .UserName = objV32AuthUserSetting.UserName
                ' OverWritePassword and Password pass through unchanged, and no decision about
                ' overwriting is made here.
                .OverWritePassword = objV32AuthUserSetting.OverWritePassword
                .Password = objV32AuthUserSetting.Password
                .TargetTrackType = objV32AuthUserSetting.TargetTrackType
                .TrackID = objV32AuthUserSetting.TrackID
                .TrackName = objV32AuthUserSetting.TrackName
                '  MFPREQ9285 機能制限対応
                With .FunctionLimit
                    .IsEnablePrint = objV32AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV32AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV32AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV32AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV32AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV32AuthUserSetting.FunctionLimit.IsEnableBox
                End With
                With .TotalPrint
                    .Limit = objV32AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV32AuthUserSetting.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = objV32AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV32AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV32AuthUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = objV32AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV32AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV32AuthUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = objV32AuthUserSetting.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = objV32AuthUserSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV32AuthUserSetting.BoxNumberLimit.Limit
                    .LimitOn = objV32AuthUserSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV32AuthUserSetting.BoxNumberLimit.LimitValue
                End With
            End With

            Return objV31AuthUserSetting

        End Function

        ''' <summary>
        ''' Copies CounterType and Count as they are and creates the destination only when given
        ''' Nothing. A Nothing source throws.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As V32Parameter.CTypeCounter, _
                                                  ByRef objV31UserTypeCounter As V31Parameter.CTypeCounter) As V31Parameter.CTypeCounter
            If objV31UserTypeCounter Is Nothing Then
                objV31UserTypeCounter = New V31Parameter.CTypeCounter
            End If

            With objV31UserTypeCounter
                .CounterType = objV32UserTypeCounter.CounterType
                .Count = objV32UserTypeCounter.Count
            End With


            Return objV31UserTypeCounter

        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As V32Parameter.CSizeCounter, _
                                                  ByRef objV31UserSizeCounter As V31Parameter.CSizeCounter) As V31Parameter.CSizeCounter
            If objV31UserSizeCounter Is Nothing Then
                objV31UserSizeCounter = New V31Parameter.CSizeCounter
            End If

            With objV31UserSizeCounter
                .SizeCode = objV32UserSizeCounter.SizeCode
                .Count = objV32UserSizeCounter.Count
            End With

            Return objV31UserSizeCounter

        End Function


    End Class

End Namespace
