' Converts user authentication records from the V72 data model into the V345 model.
' CreateCollection builds a new V345 list by running ConvertItem on each source entry.
' MoveCollection instead writes converted values into existing entries of a V345 list, pairing
' qualifying source and destination items by their order. ConvertItem handles one user: it hands
' the settings block to ConvertAuthUserSetting, copies card data for supported card types,
' rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and seeds twenty
' refer groups. The oAppOption argument is passed down through these calls but is not read by any
' of the shown code.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345


Namespace V72toV345.UserAuth

    Public Class CUser
        ''' <summary>
        ''' Builds a new destination list with one entry per source entry, in the same order. A
        ''' Nothing source entry yields a Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V345.Device.UserAuth.CUserInfoCollection
            Dim destData As New V345.Device.UserAuth.CUserInfoCollection

            Dim sourceData As V72.Device.UserAuth.CUserInfo
            For Each sourceData In sourceList
                destData.Add(ConvertItem(sourceData, Nothing, oAppOption))
            Next

            Return destData
        End Function

        ''' <summary>
        ''' コピー先のリストの既存オブジェクトに対して値の設定
        ''' </summary>
        ''' <param name="sourceList">対象のリスト</param>
        ''' <param name="destList">設定したいオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>処理件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V72.Device.UserAuth.CUserInfoCollection, ByRef destList As V345.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim sourceData As V72.Device.UserAuth.CUserInfo
            ' Holds the positions of the destination items that may be overwritten. It grows one
            ' slot at a time through ReDim Preserve, and max counts the filled slots.
            Dim destDataIndex As Integer() = Nothing
            Dim max As Integer = 0
            Dim index As Integer = 0

            With destList
                ' When the start index is past the last item, the function exits without assigning
                ' a return value, so the caller gets 0.
                If intStartIndex > .Count - 1 Then Exit Function

                ' Only destination items flagged Appended or Modified, at or after intStartIndex,
                ' are collected as targets. For example, with five items and a start of 1, where
                ' items 1, 3 and 4 are Appended or Modified, the targets are {1, 3, 4} and max is
                ' 3.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V345.Device.Common.CEnumDefine.EEditFlag.Appended, V345.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve destDataIndex(max)

                            destDataIndex(max) = i
                            max = max + 1
                    End Select
                Next

                If max > 0 Then
                    ' Source items are taken in list order. Only those flagged Appended, Modified
                    ' or Registered consume a target slot, and all other source items are skipped
                    ' without using one.
                    For Each sourceData In sourceList
                        Select Case sourceData.EditFlag
                            Case V72.Device.Common.CEnumDefine.EEditFlag.Appended, V72.Device.Common.CEnumDefine.EEditFlag.Modified, V72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every target slot is used. Continuing the example, a
                                ' fourth qualifying source item is ignored, and the function
                                ' returns 3.
                                If index >= max Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' updates it in place rather than creating a new one.
                                ConvertItem(sourceData, .Item(destDataIndex(index)), oAppOption)
                                index = index + 1
                        End Select
                    Next
                End If

            End With

            ' Returns how many destination items were overwritten. This is the smaller of the
            ' qualifying source count and the target count.
            Return index
        End Function

        ''' <summary>
        ''' Converts one user record. When dest is Nothing, a new object is created and returned;
        ''' otherwise the given object is updated and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As V72.Device.UserAuth.CUserInfo, ByVal dest As V345.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V345.Device.UserAuth.CUserInfo
            If [source] Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New V345.Device.UserAuth.CUserInfo
            End If

            With dest
                ' A fresh settings object is always built here, because Nothing is passed as its
                ' dest. This replaces any AuthUserSetting the destination already held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the method is exactly "CardAuth" and the
                        ' card type is "Felica", "Mifare" or "Hid". In every other case the
                        ' destination's UserAuthData and CardAuthData are left as they were.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare", "Hid"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                        ' CardAuthData lives on the settings object and is copied
                                        ' only in this card case, so it must come after the
                                        ' settings conversion above.
                                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                End Select
                        End Select
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one. When the source has no
                    ' counter, the destination's current counter is kept.
                    .AuthCounter = New V345.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim index As Integer = 0

                        ' Each of the five counter lists is rebuilt from scratch in source order,
                        ' so the destination lists mirror the source lists entry for entry.
                        .TotalCounterList = New V345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        .CopyCounterList = New V345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        .PrintCounterList = New V345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        .ScanFaxCounterList = New V345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        .TotalSizeCounterList = New V345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If

                ' V3.4.5

                Dim UserReferLevelSetting As V345.Device.UserAuth.Parameter.CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer licence is read from the AuthUserSetting assigned above, so these
                ' values land on the newly built settings object.
                UserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                UserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                Dim UserReferGroupSetting As V345.Device.UserAuth.Parameter.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim UserReferLicenceGroup As V345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Adds twenty refer groups with numbers "1" to "20" as strings. These groups have
                ' no counterpart in the V72 data.
                For i As Integer = 1 To 20
                    UserReferLicenceGroup = New V345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    UserReferLicenceGroup.ReferGroupNo = i.ToString()
                    UserReferGroupSetting.ReferGroupList.Add(UserReferLicenceGroup)
                Next
                ' Clearing this local variable only drops the reference. The groups stay in the
                ' settings object.
                UserReferGroupSetting = Nothing

                ' The V72 edit flag is mapped through Common.CCommon.GetEditFlag, not assigned
                ' directly, because the two versions use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V345.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V345.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the newly created object.
            If dest Is Nothing Then
                dest = New V345.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' These boolean copies are the first pass. The block below overrides print, print
                ' send, copy, scan and fax, while box, manual address input and scan to USB keep
                ' these copied values.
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


                ' Each of the five string settings decides its flag: exactly "Off" gives False,
                ' and any other value gives True. For example, a source with IsEnableCopy True and
                ' EnableCopy2 "Off" ends with IsEnableCopy False.
                With source.FunctionLimit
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

                    ' These three permissions are forced to True, overwriting the values copied
                    ' from the source earlier in this method.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged, so the destination keeps both representations.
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
        ''' Copies a counter's type and count. When dest is Nothing a new object is created, and
        ''' because dest is ByRef the caller's variable receives it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal [source] As V72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V345.Device.UserAuth.Parameter.CTypeCounter) As V345.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V345.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' [ADD] V3.2.1
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal [source] As V72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V345.Device.UserAuth.Parameter.CSizeCounter) As V345.Device.UserAuth.Parameter.CSizeCounter
            ' Works the same way as ConvertTypeCounter, but copies a size code instead of a
            ' counter type.
            If dest Is Nothing Then
                dest = New V345.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class

End Namespace
