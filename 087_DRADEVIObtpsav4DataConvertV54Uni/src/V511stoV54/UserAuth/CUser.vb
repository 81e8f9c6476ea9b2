' Converts user-authentication records from the V511s data objects into their V54 counterparts.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem hands
' the per-user settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. CreateCollection builds a new V54 collection, while MoveCollection
' overwrites existing destination entries in place. Each Convert method creates its destination
' object when given Nothing and otherwise writes into the one passed in.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V511stoV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports CUserRefer = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth

Namespace V511stoV54.UserAuth
    Public Class CUser
        ''' <summary>
        ''' to create collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim oDestList As New DataObjectV54.Device.UserAuth.CUserInfoCollection()
            Dim oUserInfo As CUserInfo
            For Each oUserInfo In sourceList
                oDestList.Add(ConvertItem(oUserInfo, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

        ''' <summary>
        ''' Writes converted source records into existing destList entries from intStartIndex onward
        ''' and returns how many were written. For example, with dest flags [Registered, Appended,
        ''' Deleted, Registered], start 1 and source flags [Modified, Deleted, Appended,
        ''' Registered], slots 2 and 3 receive the Modified and Appended records and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer = 0
            Dim aIndexList() As Integer = Nothing
            Dim nCount As Integer = 0
            Dim index As Integer = 0
            Dim oSourceInfo As CUserInfo

            With destList
                ' Nothing is filled, and 0 is returned, unless at least one record lies from
                ' intStartIndex to the end.
                If intStartIndex <= (.Count - 1) Then
                    ' Only Registered or Deleted entries count as reusable slots. Their empty Case
                    ' bodies fall through to the code after End Select, while every other flag
                    ' skips the entry through Continue For.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                            Case CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' The index array grows by one per slot found and stays Nothing when none
                        ' is found, which is why the nCount check below guards its use.
                        ReDim Preserve aIndexList(nCount)
                        aIndexList(nCount) = i
                        nCount += 1
                    Next i

                    If nCount > 0 Then
                        ' Only source records flagged Appended, Registered or Modified are
                        ' written. Any other record, such as a Deleted one, is passed over without
                        ' using up a slot.
                        For Each oSourceInfo In sourceList
                            Select Case oSourceInfo.EditFlag
                                Case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every slot is filled, the remaining source records are
                                    ' not written. The caller can compare the returned count
                                    ' against its own tally to find them.
                                    If index >= nCount Then Exit For
                                    ' ConvertItem writes into the existing entry in place, so its
                                    ' return value is not needed here.
                                    ConvertItem(oSourceInfo, .Item(aIndexList(index)), oAppOption)
                                    index += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result equals the number of slots filled and is never more than nCount.
            Return index
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CUserInfo()
            End If


            With dest
                ' Because Nothing is passed, the destination's previous AuthUserSetting is
                ' replaced by a new one, not merged into. Everything set on .AuthUserSetting below
                ' lands on this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Authentication data is copied only for the "CardAuth" method, compared
                        ' case-sensitively. For any other method the destination's UserAuthData
                        ' keeps whatever it held, and CardAuthData is not copied.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not (source.AuthCounter Is Nothing) Then
                    Dim i As Integer = 0
                    ' A new counter object is always built, so any counters already on the
                    ' destination are dropped. The converted lists keep the source order.
                    .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'total counter
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' The "= Nothing" initializer matters. Visual Basic keeps a loop-body
                            ' local's value across iterations, and ConvertTypeCounter assigns its
                            ' ByRef dest. Without the reset, each pass would overwrite and re-add
                            ' the same instance.
                            Dim oNull As CTypeCounter = Nothing
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), oNull))
                        Next
                        'copy count
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            Dim oNull As CTypeCounter = Nothing
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), oNull))
                        Next
                        'print count
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            Dim oNull As CTypeCounter = Nothing
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), oNull))
                        Next
                        'fax/scan count
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            Dim oNull As CTypeCounter = Nothing
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), oNull))
                        Next
                        'size
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' As above, the reset gives each size entry its own new CSizeCounter.
                            Dim oNull As CSizeCounter = Nothing
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), oNull))
                        Next

                    End With
                End If

                'Refer Level
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level and its enable flag are copied directly from the source
                    ' setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'Refer Group
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries are appended, with ReferGroupNo "1" through "20" taken
                    ' from the loop counter rather than from the source. They join the
                    ' ReferGroupList of the setting created at the top of this method.
                    For i = 1 To 20
                        Dim oReferGroup As New CUserReferLicenceGroup()
                        oReferGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oReferGroup)
                    Next

                End With


                ' The edit flag is translated through CCommon.GetEditFlag because source and
                ' destination use different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar fields and nested limits, then derives the V54 string settings from
        ''' the source's enable and color flags. When dest is Nothing, a new setting is created and,
        ''' because dest is ByRef, also handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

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
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                ' The check reads TrackName from dest after the copy. A non-empty name gives "On",
                ' while Nothing or "" gives "Off".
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
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Print is "All" when color printing is allowed, "BlackOnly" when only
                    ' black-and-white is, and "Off" when neither is or print is disabled. For
                    ' example, IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                    ' True give "BlackOnly".
                    If (source.FunctionLimit.IsEnablePrint) Then
                        .EnablePrint2 = "Off"
                        If (source.ColorPrint.IsPrint) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the same rule and uses the print color flags, not the
                    ' send flags.
                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        .EnablePrintSend2 = "Off"
                        If (source.ColorPrint.IsPrint) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan has no "Off" result while it is enabled. Without ColorSend.IsSend it
                    ' falls back to "BlackOnly".
                    If (source.FunctionLimit.IsEnableScan) Then
                        If (source.ColorSend.IsSend) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy also uses the print color flags, with the same three-way result as
                    ' print.
                    If (source.FunctionLimit.IsEnableCopy) Then
                        .EnableCopy2 = "Off"
                        If (source.ColorPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule and is keyed on ColorSend.IsSend.
                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If (source.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' The limit blocks are copied field by field. The string settings above read only
                ' the source, so copying these afterwards does not change them.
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

                ' All four box-limit fields are copied as they are, with no check that the flag
                ' pairs or value pairs agree.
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
        ''' Copies the counter type and count. When dest is Nothing, the new instance is returned
        ''' and also assigned to the caller's variable through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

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
        ''' Copies the size code and count, creating the destination when it is Nothing, the same
        ''' way as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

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
