' Converts V401 user-authentication records into V74 ones. CreateCollection builds a new V74
' collection by passing each source record to ConvertItem. MoveCollection writes source records
' into existing destination entries instead, pairing them in order. ConvertItem does the main
' work: it rebuilds the auth user setting through ConvertAuthUserSetting, copies card data only
' for card authentication, and rebuilds each counter list through ConvertTypeCounter and
' ConvertSizeCounter. It also adds the refer groups and maps the edit flag through GetEditFlag.
' The AppOption argument is passed down to ConvertAuthUserSetting, where it decides how enabled
' functions map to colour levels.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V401toV74.Common.CCommon

Namespace V401toV74.UserAuth
Public Class CUser

#Region "Public Methods"

    ''' <summary>
    ''' Output keeps source order, one entry per source entry. ConvertItem returns Nothing for a
    ''' Nothing source, so that entry is handed to Add as Nothing rather than skipped. A Nothing
    ''' sourceList makes the For Each throw.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.CUserInfoCollection '#1_145 Chg

        Dim destList As New DataObjectV74.Device.UserAuth.CUserInfoCollection '#1_145 Chg

        For Each source As DataObjectV401.Device.UserAuth.CUserInfo In sourceList

            ' Passing Nothing as dest makes ConvertItem allocate a new V74 record each time.
            destList.Add(ConvertItem(source, Nothing, oAppOption))

        Next

        Return destList

    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place rather than appending. From intStartIndex
    ''' onward it collects the indexes of entries whose EditFlag is 2 or 4. It then feeds source
    ''' entries whose EditFlag is 0, 1 or 3 into those slots in turn and returns how many it wrote.
    ''' Example: destination flags [0,2,1,4,2] with intStartIndex 1 give slots [1,3,4]. Source flags
    ''' [1,5,0,3,0] fill them from source indexes 0, 2 and 3, the loop stops at source index 4, and
    ''' 3 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer '#1_145 Chg

        Dim source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo '#1_145 Chg
        ' Eligible destination indexes in ascending order; stays Nothing until the first match
        ' grows it.
        Dim destIndexList() As Integer = Nothing
        Dim intDestNum As Integer = 0
        ' Count of source records written so far; it is also the next slot index into
        ' destIndexList and the return value.
        Dim intSourceNum As Integer = 0
        Dim intLoop As Integer

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                For intLoop = intStartIndex To .Count - 1
                    Select Case .Item(intLoop).EditFlag
                        Case 2, 4
                            ReDim Preserve destIndexList(intDestNum)
                            destIndexList(intDestNum) = intLoop
                            intDestNum += 1
                        Case Else
                            ' An unedited data is out of reach of this method.
                    End Select
                Next intLoop

                ' With no eligible slot the source list is never walked and 0 is returned.
                If intDestNum > 0 Then
                    ' There is a destination to edit.
                    For Each source In sourceList
                        Select Case source.EditFlag
                            Case 0, 1, 3
                                ' Stops once every collected slot is filled; surplus eligible
                                ' sources stay unconverted and are not counted.
                                If intSourceNum >= intDestNum Then Exit For
                                ' The existing destination object is passed, so ConvertItem fills
                                ' it in place and its return value is not needed.
                                ConvertItem(source, .Item(destIndexList(intSourceNum)), oAppOption)
                                intSourceNum += 1
                            Case Else
                                ' An edited data which is not required to move.
                        End Select
                    Next
                End If
            End If
        End With

        Return intSourceNum

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new record when dest is
    ''' Nothing, and returns it. A supplied dest is changed in place, but its AuthUserSetting is
    ''' always replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.CUserInfo()
        End If

        With dest

            ' Nothing is passed as dest, so the auth setting is always created fresh; the card
            ' data and refer settings written below go into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                ' Only a DeviceAuthMethod of "CardAuth" copies the card fields and the card auth
                ' data. For any other method even DeviceAuthMethod is not copied, so the
                ' destination keeps the values it held.
                With .UserAuthData
                    '2012/05/09 #3_18 bug fix start
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        '2012/05/09 #3_18 bug fix end
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        '2012/05/18 #3_58 add start V4カード情報を保持するために、V4カード情報をコピーするよう修正
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        '2012/05/18 #3_58 add end
                    End If
                End With
            End If

            ' One counter reused by the five counter loops and the refer-group loop.
            Dim i As Integer = 0
            If Not source.AuthCounter Is Nothing Then

                ' A new counter object replaces any existing one, so a reused dest keeps no
                ' earlier counter entries. When the source has no counter, the destination's
                ' counter is left as it was.
                .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is rebuilt in source order. The source list must not be Nothing.
                    ' An empty list gives an empty destination list because the loop runs from 0
                    ' to -1.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

            End If

            ' #3_127 Start
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The source's ReferLicence must be set.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Refer groups are not read from the source: twenty groups numbered "1" to "20"
                ' are appended to the newly created AuthUserSetting.
                For i = 1 To 20
                    Dim ReferGrp As New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ReferGrp.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(ReferGrp)
                Next
            End With
            ' #3_127 End

            '2011/02/23 #3_22 bug fix start
            .EditFlag = GetEditFlag(source.EditFlag)
            '2011/02/23 #3_22 bug fix end
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the setting field by field into dest, creating dest when it is Nothing; because dest
    ''' is ByRef, the caller's variable receives the new object. The source and every sub-object
    ''' read below must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            ' V4.1 9/21 Track Expansion (2Track & Icon)
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            ' SynchronizedTrack is derived rather than copied: a non-empty TrackName gives "On",
            ' while an empty or Nothing name gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            ' V4.1 9/21 Track Expansion (2Track & Icon)
            '2011/02/23 #3_22 bug fix start
            '#3_9 Start
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' Each of the five flags for print, print-send, scan, copy and fax-send is widened
                ' to three states. A disabled flag gives "Off". An enabled flag gives "All" when
                ' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly"; for example,
                ' IsEnableCopy True with the option False gives EnableCopy2 "BlackOnly".
                ' oAppOption is read only when a flag is enabled.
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
                '2011/10/04 #3_67 bug fix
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
                '2011/02/23 #3_22 bug fix end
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

            .ColorSend.IsSend = source.ColorSend.IsSend

            ' Both pairs are copied: IsLimitOn with Limit, and LimitOn with LimitValue.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            '#3_9 End
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count into dest, creating it when Nothing; ConvertItem always passes
    ''' Nothing, so each call there yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying SizeCode and Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class

End Namespace
