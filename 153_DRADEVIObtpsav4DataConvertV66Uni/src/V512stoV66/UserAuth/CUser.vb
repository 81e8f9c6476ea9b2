' Converts user-authentication records from the DeviceV512s data objects into DeviceV66 ones.
' CreateCollection builds a new destination list, while MoveCollection overwrites chosen existing
' destination entries in place. Both rely on ConvertItem for each user. ConvertItem sends the
' account settings through ConvertAuthUserSetting and the usage counters through
' ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag with CCommon.GetEditFlag. The
' option object is passed down the call chain to ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DeviceV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DeviceV512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device

Namespace V512stoV66.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Produces one destination entry per source entry, in source order, and an empty
        ''' collection for an empty source. ConvertItem gets Nothing as dest, so every entry is a
        ''' new object. A null source entry becomes a Nothing entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DeviceV512s.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DeviceV66.UserAuth.CUserInfoCollection
            Dim col As New DeviceV66.UserAuth.CUserInfoCollection

            For Each item As DeviceV512s.UserAuth.CUserInfo In sourceList
                col.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return col
        End Function

        ''' <summary>
        ''' Fills existing destination slots from the source instead of appending, and returns how
        ''' many slots were overwritten. Only the objects inside destList change; the list itself is
        ''' never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DeviceV512s.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DeviceV66.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal oAppOption As CAppOption _
                                            ) As Integer

            Dim index As Integer

            ' Holds the indices of destination slots, from intStartIndex on, whose EditFlag is
            ' Modified or Appended. It stays Nothing when no slot qualifies.
            Dim editFlagIndexList As Integer() = Nothing
            Dim flagCount As Integer = 0
            Dim moveCount As Integer = 0

            ' When intStartIndex is past the last destination index, nothing is moved and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                For index = intStartIndex To destList.Count - 1
                    ' The empty Modified and Appended cases leave the Select so the index gets
                    ' recorded; any other flag skips the slot.
                    Select Case destList(index).EditFlag
                        Case DeviceV66.Common.CEnumDefine.EEditFlag.Modified
                        Case DeviceV66.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element per qualifying slot, so its length always
                    ' equals flagCount.
                    ReDim Preserve editFlagIndexList(flagCount)
                    editFlagIndexList(flagCount) = index
                    flagCount = flagCount + 1

                Next index

                If flagCount > 0 Then
                    ' Only source entries flagged Registered, Appended or Modified use up a slot.
                    ' Example: slots 2 to 5 flagged Modified, other, Appended, Modified with start
                    ' 2 give the list {2,4,5}. Source entries Registered, other, Modified,
                    ' Appended then go into slots 2, 4 and 5, and the method returns 3.
                    For Each item As DeviceV512s.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case DeviceV512s.Common.CEnumDefine.EEditFlag.Registered, DeviceV512s.Common.CEnumDefine.EEditFlag.Appended, DeviceV512s.Common.CEnumDefine.EEditFlag.Modified
                                ' Surplus qualifying source entries are ignored once every
                                ' recorded slot is filled. With too few source entries, the
                                ' remaining slots stay unchanged and the result is below
                                ' flagCount.
                                If moveCount >= flagCount Then Exit For
                                ' The return value is discarded because ConvertItem fills and
                                ' returns the very object it is given.
                                ConvertItem(item, destList(editFlagIndexList(moveCount)), oAppOption)
                                moveCount = moveCount + 1
                            Case Else
                        End Select
                    Next item
                Else
                End If
            Else
            End If
            Return moveCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a null source without touching dest. Otherwise it fills dest,
        ''' creating one when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DeviceV512s.UserAuth.CUserInfo, ByVal dest As DeviceV66.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DeviceV66.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DeviceV66.UserAuth.CUserInfo
            End If


            With dest
                ' Nothing is passed, so ConvertAuthUserSetting always builds a new setting object
                ' and any setting already on a reused dest is replaced. The later writes to
                ' CardAuthData and ReferLicence go into this new object, so they must come after
                ' this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                Dim index As Integer

                'UserAuthData
                If source.UserAuthData Is Nothing = False Then
                    ' Writes into dest's existing UserAuthData object. Fields are copied only when
                    ' the method is exactly "CardAuth"; for any other method, dest keeps its
                    ' current values.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'AuthCounter
                If source.AuthCounter Is Nothing = False Then
                    ' A new counter object replaces any counters on a reused dest. When the source
                    ' has no AuthCounter, dest keeps whatever it already had.
                    .AuthCounter = New DeviceV66.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        index = 0
                        .TotalCounterList = New DeviceV66.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt entry by entry with new counter objects, and an
                        ' empty source list gives an empty destination list. The same pattern
                        ' repeats for the copy, print, scan/fax and size lists.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next index
                        .CopyCounterList = New DeviceV66.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next index
                        .PrintCounterList = New DeviceV66.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next index
                        .ScanFaxCounterList = New DeviceV66.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next index
                        .TotalSizeCounterList = New DeviceV66.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next index
                    End With
                End If

                ' Targets the ReferLicence of the setting object created above, not the source's.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim groupListSetting As DeviceV66.UserAuth.Parameter.CUserReferGroupSetting
                Dim groupSetting As DeviceV66.UserAuth.Parameter.CUserReferLicenceGroup
                Dim nIndex As Integer
                groupListSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends 20 groups numbered "1" through "20" as strings, whatever the source
                ' holds. Only ReferGroupNo is set on them here.
                For nIndex = 1 To 20
                    groupSetting = New DeviceV66.UserAuth.Parameter.CUserReferLicenceGroup
                    groupSetting.ReferGroupNo = nIndex.ToString
                    groupListSetting.ReferGroupList.Add(groupSetting)
                Next nIndex

                ' Converts the V512s flag to its V66 equivalent through the shared helper, not by
                ' a direct copy.
                .EditFlag = UnityToUnity.V512stoV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable receives the newly created object.
        ''' The source is dereferenced without a null check, so it must not be Nothing. Nested
        ''' sections are written into dest's existing sub-objects.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DeviceV512s.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DeviceV66.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DeviceV66.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DeviceV66.UserAuth.Parameter.CAuthUserSetting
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

                ' Derived from the TrackName just copied: "On" when it has text, "Off" when it is
                ' Nothing or empty.
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'FunctionLimit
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


                    ' Example: print allowed with ColorPrint.IsPrint true gives "All" whatever
                    ' BwPrint says. Colour false with BwPrint.IsPrint true gives "BlackOnly". Both
                    ' false, or print not allowed, give "Off".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        .EnablePrint2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send uses the same rule as print, also driven by the ColorPrint and
                    ' BwPrint flags.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        .EnablePrintSend2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan looks only at ColorSend. When scanning is allowed the result is "All"
                    ' or "BlackOnly", never "Off", so BW scan is assumed whenever colour send is
                    ' off.
                    If source.FunctionLimit.IsEnableScan = True Then
                        If source.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the same colour/BW print rule as printing.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        .EnableCopy2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule, driven by ColorSend alone.
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'TotalPrint
                With .TotalPrint
                    ' Limits are copied unchanged, with no range adjustment between the formats.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With


            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. The source must not be Nothing, and a Nothing dest
        ''' variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DeviceV512s.UserAuth.Parameter.CTypeCounter, ByRef dest As DeviceV66.UserAuth.Parameter.CTypeCounter) As DeviceV66.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DeviceV66.UserAuth.Parameter.CTypeCounter
            End If


            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With


            Return dest
        End Function
        ''' <summary>
        ''' Copies the paper size code and count in the same way as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DeviceV512s.UserAuth.Parameter.CSizeCounter, ByRef dest As DeviceV66.UserAuth.Parameter.CSizeCounter) As DeviceV66.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DeviceV66.UserAuth.Parameter.CSizeCounter
            End If


            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With


            Return dest
        End Function
    End Class
End Namespace
