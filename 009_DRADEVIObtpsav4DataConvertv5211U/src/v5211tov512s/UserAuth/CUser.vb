' Converts user authentication records from the DataObjectV5211 UserAuth model into the
' DataObjectV512s model. The result goes either into a new collection or into the Registered slots
' of an existing one. Each item passes through ConvertItem, which rebuilds AuthUserSetting through
' ConvertAuthUserSetting, copies card data only for card users, and rebuilds the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. When a source user has an AuthCounter,
' ConvertItem also calls SetDefault on the new setting's ReferLevelSetting and appends twenty
' ReferGroupList entries. All members are Shared and hold no state; only the caller's collections
' and items are modified.
Namespace v5211tov512s.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create UserInfoCollection 
        ''' </summary>
        ''' <param name="sourceList">source of UserInfoCollection</param>
        ''' <returns>dest UserInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection

            ' Builds a new collection in source order. An empty sourceList gives an empty
            ' collection, and a Nothing entry adds the Nothing that ConvertItem returns for it.
            Dim oList As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                ' Nothing as dest makes ConvertItem create a new item, and oAppOption is handed on
                ' unchanged with each call.
                oList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return oList

        End Function

        ''' <summary>
        ''' Convert source items into the confirmed items of another collection
        ''' </summary>
        ''' <param name="sourceList">source UserInfoCollection for searching</param>
        ''' <param name="destList">destLis Used as reference for item order. 
        ''' Then converted values will be written into its items </param>
        ''' <returns>Moved item count</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' lIndex holds the destination positions open for overwriting and lCounter their
            ' number. m is the next slot to fill and also the count returned.
            Dim lIndex() As Integer = Nothing
            Dim lCounter As Integer = 0
            Dim m As Integer = 0

            With destList
                ' Work happens only when the range from intStartIndex to the end holds at least
                ' one item. Otherwise nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' Slots are the items from intStartIndex to the end whose EditFlag is
                    ' Registered, kept in destination order. A start index past the last item
                    ' skips all work and returns 0.
                    For i = intStartIndex To .Count - 1
                        If .Item(i).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                            .Item(i).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ReDim Preserve lIndex(lCounter)
                            lIndex(lCounter) = i

                            lCounter += 1
                        End If
                    Next

                    If lCounter > 0 Then
                        ' Source items flagged None, Add or SkipAdd fill the collected slots in
                        ' order. Example: with slots 2, 5 and 7 and sources A (Add), B (another
                        ' flag) and C (None), A goes into 2, C goes into 5, and 2 is returned.
                        ' Once the collected slots are used up, the remaining qualifying source
                        ' items are skipped.
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                            ' A source user qualifies when flagged Registered or Appended.
                            ' Example: with slots {0, 4} and sources flagged Registered, Appended
                            ' and Appended, the first goes into item 0 and the second into item 4.
                            ' The third finds m = lCounter = 2, the loop exits, and 2 is returned.
                            If source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                                source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                                source.EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended Then

                                If m >= lCounter Then Exit For
                                ' The destination object is updated in place, so destList keeps
                                ' the same item at that index; the return value is not needed
                                ' here.
                                ConvertItem(source, .Item(lIndex(m)), oAppOption)
                                m += 1
                            End If
                        Next
                    End If
                End If
            End With
            ' m never exceeds lCounter.
            Return m

        End Function

        ''' <summary>
        ''' Create UserInfo
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always a newly built object. Because of this, the
                ' ReferLevelSetting reset and ReferGroupList additions further down act on that
                ' new object, and repeated conversions into the same dest don't pile up groups
                ' from earlier calls.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' UserAuthData isn't replaced: its fields are written into dest's existing
                ' UserAuthData object. For any method other than "CardAuth", dest keeps its
                ' current values.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Under VB string comparison a Nothing DeviceAuthMethod compares as an
                        ' empty string, so it doesn't match and nothing is copied.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                ' Without a source AuthCounter, dest keeps its current counter, and the
                ' ReferLevelSetting and ReferGroupList steps below are skipped as well.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0

                        ' Each list starts as a new collection and is filled in source order, so
                        ' no entries survive from a reused dest.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                    ' These steps are inside the AuthCounter check but act on
                    ' dest.AuthUserSetting, the object just built at the top of this method, not
                    ' on the counter.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .SetDefault()
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim tmpReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        Dim num As Integer
                        ' Appends twenty entries whose ReferGroupNo values are the strings "1"
                        ' through "20", each a new CUserReferLicenceGroup.
                        For num = 1 To 20
                            tmpReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                            tmpReferLicenceGroup.ReferGroupNo = num.ToString()
                            .ReferGroupList.Add(tmpReferLicenceGroup)
                        Next
                    End With
                End If

                ' The flag is converted by the shared helper, because the source and destination
                ' EditFlag enums are different types.
                .EditFlag = UnityToUnity.v5211tov512s.Common.CCommon.GetEditFlag(source.EditFlag)


                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Create AuthUserSetting
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">CopydestItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
            ' Only dest is checked for Nothing. The source and its ColorSend and FunctionLimit are
            ' read directly and must be set.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' This copied value is overwritten with True at the end of the method.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' All six booleans are copied first. The print, copy, scan and fax-send values
                    ' are then replaced from the string fields, while IsEnablePrintSend and
                    ' IsEnableScanToUsb keep the copied values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    With source.FunctionLimit
                        ' Each of the four rights is False only when its string is exactly "Off";
                        ' any other value, including Nothing (compared as an empty string), turns
                        ' it on. Example: EnablePrint2 = "Off" and EnableCopy2 = "BlackOnly" give
                        ' IsEnablePrint False and IsEnableCopy True.
                        If (.EnablePrint2 = "Off") Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If

                        If (.EnableCopy2 = "Off") Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If (.EnableScan2 = "Off") Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If

                        If (.EnableFaxSend2 = "Off") Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' Unlike the track setting conversion, colour send and both print rights
                        ' are set to True here whatever the source values were.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Create TypeCounter
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a caller that passes a Nothing variable gets the new counter
            ' back through that variable as well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Create SizeCounter
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <param name="dest">Copy destItem. Set Nothing for creating another items</param>
        ''' <returns>created object</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only SizeCode and Count are carried across to the new size counter.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
