' Converts user-authentication records from the V31 data objects into their V55 counterparts,
' field by field. CreateCollection builds a new list with one converted user per source entry,
' while MoveCollection overwrites selected existing entries of a V55 list in place; both go
' through ConvertItem. ConvertItem handles one user and passes the authorization settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' application option is passed down unchanged and is read only when function permissions are
' turned into the colour-mode strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V31toV55.UserAuth
    ''' <summary>
    ''' Holds only shared functions and keeps no state of its own, so its functions can be called in
    ''' any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new list in source order, where each entry is a freshly created V55 user
        ''' because ConvertItem is given no destination. A Nothing entry in the source comes back
        ''' from ConvertItem as Nothing and is added to the list as such.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.CUserInfoCollection

            Dim oRetList As New DataObjectV55.Device.UserAuth.CUserInfoCollection

            For Each oUser As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList

                oRetList.Add(CUser.ConvertItem(oUser, Nothing, oAppOption))

            Next

            Return oRetList
        End Function

        ''' <summary>
        ''' Eligible destination slots are those from intStartIndex onward whose flag is Modified or
        ''' Appended. Eligible sources are those flagged Registered, Appended or Modified. The two
        ''' are paired in order until one side runs out. Example: a five-entry destList,
        ''' intStartIndex 2, and slots 2 and 4 Modified give arrIndex {2, 4}; with three eligible
        ''' sources, the first two land in slots 2 and 4, the third hits the limit, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim intCnt As Integer = 0
            Dim arrIndex As Integer() = Nothing
            ' Starts at zero by default and does two jobs: it counts the writes and it indexes the
            ' next unused slot in arrIndex.
            Dim intMoveCnt As Integer

            ' Writes converted source users into existing destination entries instead of adding
            ' new ones, and returns how many were written. Nothing is written unless intStartIndex
            ' is at or below the last index of destList.
            If intStartIndex <= (destList.Count - 1) Then

                For i = intStartIndex To (destList.Count - 1)
                    If destList(i).EditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified OrElse destList(i).EditFlag = v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' Grows the index array by one element per match, so arrIndex always holds
                        ' exactly intCnt slots.
                        ReDim Preserve arrIndex(intCnt)
                        arrIndex(intCnt) = i
                        intCnt += 1
                    End If
                Next

                ' When no slot is eligible, the source list is not walked and 0 is returned.
                If intCnt > 0 Then

                    For Each oUser As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList

                        Select Case oUser.EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                           v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                           v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot has been written, so any
                                ' remaining eligible sources are not converted.
                                If intMoveCnt >= intCnt Then Exit For
                                ' ConvertItem writes into the existing destination object, so its
                                ' return value is not needed here.
                                CUser.ConvertItem(oUser, destList(arrIndex(intMoveCnt)), oAppOption)
                                intMoveCnt += 1
                        End Select

                    Next

                End If
            End If

            Return intMoveCnt


        End Function

        ''' <summary>
        ''' Fills dest in place, or a new user when dest is Nothing, and returns it. A Nothing
        ''' source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                               ByVal dest As DataObjectV55.Device.UserAuth.CUserInfo, _
                                               ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CUserInfo

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting, which
                    ' replaces dest's current setting rather than updating it.
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object that dest already holds; no new object
                    ' is created here.
                    With .UserAuthData
                        ' For the biometric method none of these fields is copied, so the
                        ' destination keeps whatever authentication data it already had.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Runs after the setting was replaced above, so the card data lands on
                            ' the newly converted setting.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object and new lists are built each time, so any counters
                    ' already on dest are discarded.
                    .AuthCounter = New DataObjectV55.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of these loops copies entries in source order. The source lists are
                        ' read directly, so they are expected to be non-null.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                'ReferLevel
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This copy reads source.AuthUserSetting and dest's ReferLicence
                    ' unconditionally, so both are required to be present at this point.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ReferGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intCnt As Integer
                    Dim data As DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" to "20" to the existing list. Nothing from
                    ' the source's group settings is copied, and entries already in the list are
                    ' kept.
                    For intCnt = 1 To 20
                        data = New DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        data.ReferGroupNo = intCnt.ToString
                        .ReferGroupList.Add(data)
                    Next
                End With

                ' The V31 flag is translated to the V55 enumeration by the shared helper rather
                ' than copied directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable receives the newly created setting
        ''' in it as well as in the return value. Nested objects such as FunctionLimit and the limit
        ''' groups are read from source and written on dest without being created, so both must
        ''' already exist.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                           ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting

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

                ' Synchronisation is derived rather than copied: any non-empty track name turns it
                ' on, and an empty or missing name gives "Off".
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
                    ' Each of the five string fields below follows the same rule. A disabled
                    ' function gives "Off"; an enabled one gives "All" when the option treats true
                    ' as colour, and "BlackOnly" otherwise. Example: IsEnableCopy True with the
                    ' option False yields EnableCopy2 "BlackOnly". Box access has no such string
                    ' field.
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

                ' The remaining limit groups are copied field for field with no conversion.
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
        ''' Copies the type and count into dest, creating dest when it is Nothing. ConvertItem
        ''' always passes Nothing, so each of its calls yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter for per-size counters, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
