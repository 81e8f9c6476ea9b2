' Converts V322 user-authentication records into V63 user objects. CreateCollection builds a new
' list by converting every source user into a fresh object. MoveCollection instead reuses existing
' destination entries flagged Deleted or Appended, overwriting them in place with source users
' flagged Modified, OnError or Appended. Both go through ConvertItem, which hands the settings
' block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption passed down decides whether an enabled function becomes "All"
' or "BlackOnly" in the V63 three-state function fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V322toV63.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Namespace V322toV63.UserAuth
Public Class CUser

    ''' <summary>
    ''' CUserInfoCollection
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

        ' Entries are added in source order. A Nothing source item adds a Nothing entry, because
        ' ConvertItem returns Nothing for it.
        Dim objDestList As New CUserInfoCollection

        For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the target makes ConvertItem allocate a new CUserInfo for each
            ' user.
            objDestList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return objDestList

    End Function

    ''' <summary>
    ''' Returns the number of destination slots overwritten. For example, with destList of 5
    ''' entries, intStartIndex 1 and entries 2 and 4 flagged Deleted, intNotFound becomes {2, 4}. If
    ''' sourceList then holds three Modified users, the first two are written into entries 2 and 4,
    ''' the third is skipped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        ' Not Find Index
        Dim intNotFound As Integer() = Nothing
        ' Number of reusable slots found, which is also the current length of intNotFound.
        Dim intIndex As Integer = 0
        ' Number of reusable slots already filled, and the value returned.
        Dim intCountNotFound As Integer = 0
        ' The scan runs only when intStartIndex is at or below the last index. For example, with 5 slots
        ' and a start of 5, nothing is scanned and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' Grows the array by one per match, so slot indexes stay in ascending
                        ' order and are filled lowest first.
                        ReDim Preserve intNotFound(intIndex)
                        intNotFound(intIndex) = i
                        intIndex += 1
                End Select
            Next

            ' When no reusable slot exists, sourceList is never read.
            If intIndex > 0 Then
                For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Each converted user takes the next free slot in order and is written
                            ' into it in place. Eligible users beyond the free slots are not
                            ' converted.
                            If intCountNotFound >= intIndex Then Exit For
                            ' The existing destination object is passed in, so ConvertItem writes
                            ' into it and the returned reference can be ignored.
                            ConvertItem(sourceItem, destList(intNotFound(intCountNotFound)), oAppOption)
                            intCountNotFound += 1
                    End Select
                Next
            End If
        End If

        ' Returns 0 when the start index is past the end or when nothing matched.
        Return intCountNotFound
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. dest is ByVal, so an object created here reaches the
    ''' caller only through the return value. Given an existing dest, that same object is filled and
    ''' returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest

            ' Top
            If source.AuthUserSetting IsNot Nothing Then
                ' Passing Nothing replaces whatever AuthUserSetting dest held with a newly built
                ' one, rather than updating it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If


            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Authentication data and the card data of the settings are copied only when
                    ' the source method is not "BiometricAuth". Otherwise dest's UserAuthData
                    ' keeps the values it already had.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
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

                ' Counters are rebuilt from scratch on every call, so counter lists in a reused
                ' dest are replaced, not merged.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    ' Each list mirrors its source list entry by entry in order. An empty source
                    ' list gives an empty list.
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' Runs after AuthUserSetting has been set above, so it writes into the setting built
            ' from the source.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty group entries numbered "1" through "20". Only ReferGroupNo is set
                ' on each, and they are added after whatever the list already holds.
                For i As Integer = 1 To 20
                    Dim objReferLicenceGroup As New CUserReferLicenceGroup
                    objReferLicenceGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(objReferLicenceGroup)
                Next i
            End With

            ' The V322 edit flag is mapped to its V63 value through GetEditFlag.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function
    ''' <summary>
    ''' dest is ByRef, so when it is Nothing the newly created setting is also handed back through
    ''' the argument as well as returned.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting

        If dest Is Nothing Then
            dest = New CAuthUserSetting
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
            ' Derived from the copied name. For example, TrackName "Sales" gives "On", while
            ' Nothing or an empty name gives "Off".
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

                ' Each of the five print, print-send, scan, copy and fax-send flags maps the same
                ' way. False gives "Off". True gives "All" when BulkFunctionConvertTrueIsColor is
                ' set, otherwise "BlackOnly". For example, IsEnableCopy True with the option False
                ' yields EnableCopy2 "BlackOnly". Box, manual address input and scan-to-USB have
                ' no three-state counterpart.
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

            ' Limit blocks are copied field for field into the nested objects the setting already
            ' holds.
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
#Region "Counter"

    ''' <summary>
    ''' ConvertTypeCounter
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

        ' dest is ByRef, so a counter allocated here is also returned to the caller through the
        ' argument.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' ConvertSizeCounter
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

        ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        If dest Is Nothing Then
            dest = New CSizeCounter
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
