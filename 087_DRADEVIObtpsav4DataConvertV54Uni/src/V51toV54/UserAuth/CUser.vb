' Converts V51 user-authentication records into V54 records, either as a new collection or by
' overwriting chosen slots of an existing V54 collection. CreateCollection and MoveCollection pass
' each record to ConvertItem. ConvertItem rebuilds the auth user setting through
' ConvertAuthUserSetting, copies card-auth data and the counters through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through the Common GetEditFlag. IsMonochrome is
' passed down to ConvertAuthUserSetting, where it widens black-only copy and print modes. All
' methods are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V51toV54.Common

Namespace V51toV54.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts each source entry in enumeration order into a new V54 item, so the result has
        ''' the same count and order as sourceList; a Nothing entry makes ConvertItem return
        ''' Nothing, and that is passed to Add as is.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV54.Device.UserAuth.CUserInfoCollection()

            For Each item As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V54 slots in place rather than appending, and returns how many it
        ''' wrote. Only slots at or after intStartIndex whose EditFlag is Appended are collected,
        ''' and source entries flagged Registered or Appended fill them in source order. Example:
        ''' slots 3 and 5 are Appended and the source flags are Deleted, Registered, Appended,
        ''' Registered; slot 3 gets the second entry, slot 5 the third, the loop then stops and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer

            ' ixNewDeleted counts collected slots, arridxNewDeleted holds their indexes in
            ' ascending order, and cntUpdated counts slots already written and is the return
            ' value.
            Dim ixNewDeleted As Integer = 0
            Dim arridxNewDeleted As Integer() = Nothing
            Dim cntUpdated As Integer = 0

            Dim item As DataObjectV51.Device.UserAuth.CUserInfo
            With destList
                ' The slot search runs only when intStartIndex is at or below the last index.
                ' Otherwise nothing is changed and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Appended slots get past this Select; every other flag continues the
                        ' loop, so that slot is not collected.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Noting
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Noting
                            Case Else
                                Continue For
                        End Select
                        ' Grows the array by one element and keeps the earlier indexes, so it ends
                        ' exactly ixNewDeleted long.
                        ReDim Preserve arridxNewDeleted(ixNewDeleted)
                        arridxNewDeleted(ixNewDeleted) = i
                        ixNewDeleted += 1
                    Next

                    ' When no slot was collected, the source list is never enumerated.
                    If ixNewDeleted > 0 Then
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every collected slot is filled, so surplus source
                                    ' entries are ignored and arridxNewDeleted is never read past
                                    ' its end.
                                    If cntUpdated >= ixNewDeleted Then Exit For
                                    ' ConvertItem fills the existing slot object in place, so its
                                    ' return value is not needed and destList keeps the same
                                    ' object.
                                    ConvertItem(item, .Item(arridxNewDeleted(cntUpdated)), oAppOption, IsMonochrome)
                                    cntUpdated += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' At most the number of collected slots and at most the number of qualifying source
            ' entries.
            Return cntUpdated
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing is
        ''' passed, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV51.Device.UserAuth.CUserInfo, dest As DataObjectV54.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Passing Nothing builds a new V54 setting that replaces whatever dest held, which
                ' also happens when MoveCollection refills a slot.
                .AuthUserSetting = DataConvertV54.UnityToUnity.V51toV54.UserAuth.CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the exact string CardAuth; for any other
                        ' method the destination auth data is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is set here
                            ' on the setting built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If


                ' Without a source counter, dest's counter is not touched, so a refilled slot
                ' keeps the counter it already had.
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter replaces any old one; the four type-counter lists and the
                    ' size-counter list are rebuilt in source order and count.
                    .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy the refer licence, so the refer-level
                ' values are copied here onto the new setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Appends twenty groups, numbered 1 through 20 as strings; nothing is read from
                ' the source, so every converted user gets the same groups.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim CUserReferLicenceGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    For i As Integer = 1 To 20
                        CUserReferLicenceGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        CUserReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(CUserReferLicenceGroup)
                    Next
                End With

                ' The flag is mapped, not assigned, because the V51 and V54 edit flags are
                ' separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Fills dest, creating it when Nothing; because dest is ByRef, a caller variable holding
        ''' Nothing receives the new object. Only the copy, print and print-send modes depend on
        ''' IsMonochrome.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType

                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword

                .Password = source.Password
                '----------------------------------------------
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' Derived from the copied TrackName: Off when it is Nothing or empty, On
                ' otherwise, so a TrackName of Sales gives On.
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If
                '----------------------------------------------

                With .FunctionLimit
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
                    '-----
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' On colour devices the three modes pass through. On monochrome devices
                    ' BlackOnly becomes All and any other string passes through; for example
                    ' EnablePrint2 BlackOnly becomes All.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send modes are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    '----------------------------------------------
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
        ''' Copies counter type and count, creating dest when Nothing; ByRef hands the new object
        ''' back to a caller variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
