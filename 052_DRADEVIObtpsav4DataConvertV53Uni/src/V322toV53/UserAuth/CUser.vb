' Converts user records, covering account settings, authentication data and usage counters, from
' the V322 user-auth model into the V53 model. CreateCollection builds new V53 items from every
' source user. MoveCollection overwrites existing V53 items flagged as appended or modified with
' matching source users, in order. Both go through ConvertItem, which passes account settings to
' ConvertAuthUserSetting and counter entries to ConvertTypeCounter and ConvertSizeCounter. The
' application option object is carried down to ConvertAuthUserSetting, where it decides whether
' enabled functions become color or black-only.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V322toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V322Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV53.UserAuth
Public Class CUser
    ''' <summary>
    ''' Creates one new V53 item per source user, in source order, because passing Nothing as dest
    ''' makes ConvertItem allocate each one. oAppOption must be supplied, since
    ''' ConvertAuthUserSetting reads it for every user that has account settings.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Device.UserAuth.CUserInfoCollection
        Dim returnValGraph As New V53Device.UserAuth.CUserInfoCollection
        Dim item As CUserInfo

        For Each item In sourceList
            returnValGraph.Add(ConvertItem(item, Nothing, oAppOption))
        Next
        Return returnValGraph
    End Function

    ''' <summary>
    ''' Collects the indices of items from intStartIndex onward whose flag is Appended or Modified.
    ''' It then fills those items in order with source users flagged Appended, Modified or
    ''' Registered, and returns how many were filled. Example: Count is 4, intStartIndex is 0, and
    ''' the flags are Appended, another flag, Modified, another flag, so the slots are {0, 2}. With
    ''' three matching source users, the first two fill items 0 and 2, the loop exits at the third,
    ''' and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As V53Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim sourceItem As CUserInfo
        Dim destItem As V53Device.UserAuth.CUserInfo
        ' intNewIndex holds the slot indices and intIndex2 counts them. intIndex is the next slot
        ' to fill and ends up as the return value.
        Dim intIndex, intIndex2, intNewIndex() As Integer
        intNewIndex = Nothing

        intIndex2 = 0
        intIndex = 0
        ' objList refers to the same collection as destList, so items changed through it are the
        ' caller's items.
        Dim objList = destList

        With objList
            ' Work is done only when intStartIndex is at most the last index of destList; otherwise
            ' nothing is converted and 0 is returned.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V53Device.Common.CEnumDefine.EEditFlag.Appended, V53Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intNewIndex(intIndex2)
                            intNewIndex(intIndex2) = i
                            intIndex2 += 1
                    End Select
                Next

                'データが有ったとき
                If intIndex2 > 0 Then

                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case V322Device.Common.CEnumDefine.EEditFlag.Appended, V322Device.Common.CEnumDefine.EEditFlag.Modified, V322Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Exits once every slot is filled. If the source runs out first,
                                ' the remaining slots keep their old contents.
                                If intIndex >= intIndex2 Then Exit For
                                destItem = .Item(intNewIndex(intIndex))
                                ' The return value is ignored because destItem is updated in
                                ' place.
                                ConvertItem(sourceItem, destItem, oAppOption)
                                intIndex += 1
                        End Select
                    Next

                End If
            End If

        End With

        Return intIndex

    End Function


    ''' <summary>
    ''' Maps one V322 user into a V53 user. A Nothing source yields Nothing, and a Nothing dest gets
    ''' a new object; otherwise the given dest is filled in place.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V322Device.UserAuth.CUserInfo, ByVal dest As V53Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Device.UserAuth.CUserInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V53Device.UserAuth.CUserInfo
        Dim destItem As V53Device.UserAuth.CUserInfo = dest

        If source.AuthUserSetting IsNot Nothing Then
            ' When the source has account settings, a freshly built object replaces dest's
            ' (Nothing is passed as dest). Otherwise dest keeps its own settings.
            destItem.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
        End If

        'System権限はデータ返却されないため変換処理は動作せず
        If source.UserAuthData IsNot Nothing Then
            ' Writes into the UserAuthData object that dest already holds instead of creating a
            ' new one.
            With destItem.UserAuthData
                ' Biometric entries are skipped entirely, leaving dest's authentication data and
                ' CardAuthData as they were. Every other method copies all five fields, and the
                ' CardAuthData line then reads source.AuthUserSetting, so that object must be
                ' present.
                If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    .AuthNo = source.UserAuthData.AuthNo
                    .AuthDataSize = source.UserAuthData.AuthDataSize
                    .AuthData = source.UserAuthData.AuthData
                    .CardType = source.UserAuthData.CardType
                    'IDMを格納
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End If
            End With
        End If

        If source.AuthCounter IsNot Nothing Then
            ' The counter is rebuilt whenever the source has one. Each of its five lists is copied
            ' element by element into a new collection, so any counters dest held before are
            ' discarded.
            destItem.AuthCounter = New V53Device.UserAuth.Parameter.CAuthCounter
            With destItem.AuthCounter
                .AuthNo = source.AuthCounter.AuthNo 'カウンタクリア実行時に利用
                .UserType = source.AuthCounter.UserType 'カウンタクリア実行時に利用
                Dim intIndex As Integer = 0

                .TotalCounterList = New V53Device.UserAuth.Parameter.CTypeCounterCollection
                For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                Next
                .CopyCounterList = New V53Device.UserAuth.Parameter.CTypeCounterCollection
                For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                Next
                .PrintCounterList = New V53Device.UserAuth.Parameter.CTypeCounterCollection
                For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                Next
                .ScanFaxCounterList = New V53Device.UserAuth.Parameter.CTypeCounterCollection
                For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                Next
                .TotalSizeCounterList = New V53Device.UserAuth.Parameter.CSizeCounterCollection
                For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                Next

            End With
        End If

        ' Reads source.AuthUserSetting and writes dest.AuthUserSetting without checking either, so
        ' both must exist by this point.
        With destItem.AuthUserSetting.ReferLicence.ReferLevelSetting
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With
        With destItem.AuthUserSetting.ReferLicence.ReferGroupSetting
            Dim objUserReferLicenceGroup As V53Device.UserAuth.Parameter.CUserReferLicenceGroup
            ' Adds twenty new groups numbered "1" to "20", with ReferGroupNo stored as a string,
            ' to whatever list dest already has. The list is not cleared first, and no group data
            ' from source is put on these entries.
            For intIndex As Integer = 1 To 20
                objUserReferLicenceGroup = New V53Device.UserAuth.Parameter.CUserReferLicenceGroup()
                objUserReferLicenceGroup.ReferGroupNo = intIndex.ToString
                .ReferGroupList.Add(objUserReferLicenceGroup)
            Next
        End With


        ' The EditFlag is mapped between version enums through CCommon.GetEditFlag, and the
        ' counter-clear request is copied unchanged.
        destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        destItem.IsExecuteCounterClear = source.IsExecuteCounterClear
        Return dest
    End Function

    ''' <summary>
    ''' Copies account fields and limits into dest, creating dest when it is Nothing. source and its
    ''' nested objects must exist, and dest's nested objects are written into, not created.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V322Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V53Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New V53Device.UserAuth.Parameter.CAuthUserSetting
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

            ' Derived from the TrackName just copied: any non-empty name gives "On", and Nothing
            ' or "" gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' Each V322 boolean becomes a three-valued setting: False gives "Off", and True
                ' gives "All" when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly".
                ' Example: IsEnableCopy True with the option False sets EnableCopy2 to
                ' "BlackOnly". The same rule is repeated below for print send, scan, copy and fax
                ' send, while the plain booleans above are still copied unchanged.
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With
            ' The remaining limit groups are copied one to one, with nothing derived.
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

    ''' <summary>
    ''' Copies the counter type and count. dest is created when it is Nothing, and source must not
    ''' be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V322Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V53Device.UserAuth.Parameter.CTypeCounter) As V53Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New V53Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count. dest is created when it is Nothing, and source must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V322Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V53Device.UserAuth.Parameter.CSizeCounter) As V53Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New V53Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
