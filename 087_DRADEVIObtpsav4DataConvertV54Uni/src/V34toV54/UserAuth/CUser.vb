' Converts user authentication entries, with their user settings, auth data and counters, from V34
' data objects into V54 ones. A CAppOption decides whether an enabled function maps to a colour or
' a black-only level. CreateCollection and MoveCollection both hand each source entry to
' ConvertItem. ConvertItem calls ConvertAuthUserSetting for the user setting, and
' ConvertTypeCounter and ConvertSizeCounter for each counter. MoveCollection first collects the
' destination indices that may be overwritten and then fills them in source order. All members are
' shared, so nothing is carried between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV54.UserAuth
    ''' <summary>
    ''' Converts user authentication entries from the V34 data objects to the V54 data objects. It
    ''' either builds a new list or fills slots of an existing V54 list.
    ''' </summary>
    Public Class CUser

#Region "Static Methods"

        ''' <summary>
        ''' Each source entry becomes a new V54 entry, in source order. A Nothing source entry adds
        ''' Nothing to the result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfoCollection
            ' oAppOption is only passed through to ConvertItem; an empty sourceList gives an empty
            ' collection.
            Dim oRet As New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfoCollection()
            Dim oSource As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.CUserInfo
            For Each oSource In sourceList
                oRet.Add(CUser.ConvertItem(oSource, Nothing, oAppOption))
            Next
            CreateCollection = oRet
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place and returns how many were written.
        ''' Destination slots are taken from intStartIndex on, in index order, and only those
        ''' flagged Add or NoChange. Qualifying source entries fill those slots one by one until
        ''' the slots are used.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' iPickup holds the chosen destination indices and iCount1 their number. iCount2
            ' counts the entries written and also serves as the next position in iPickup. Example:
            ' with Count 4 and start 1, flags Appended, Deleted and Registered at indices 1 to 3
            ' give iPickup = {1, 3}. Three qualifying source entries then fill indices 1 and 3
            ' only, and 2 is returned.
            Dim i As Integer
            Dim iCount1 As Integer
            Dim iCount2 As Integer
            Dim iPickup() As Integer = Nothing
            iCount1 = 0
            iCount2 = 0

            'acrescentar itens
            If intStartIndex <= destList.Count - 1 Then
                ' This runs only when intStartIndex is at or below the last index. For example,
                ' with Count 5 and start 5 the method returns 0 and writes nothing.
                For i = intStartIndex To destList.Count - 1
                    ' Only V54 flags Appended and Registered qualify. The two empty Case branches
                    ' fall through to record the slot, and every other flag skips it.
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.V4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DRADEVIO.bt.psa.V4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve grows iPickup by one element per recorded slot and keeps the
                    ' earlier indices.
                    ReDim Preserve iPickup(iCount1)
                    iPickup(iCount1) = i
                    iCount1 += 1
                Next
                ' With no recorded slot iPickup stays Nothing, so the copy pass is skipped
                ' entirely.
                If iCount1 > 0 Then
                    Dim oSource As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.CUserInfo
                    For Each oSource In sourceList
                        ' Only V34 entries flagged Registered, Modified or Appended are copied.
                        ' There is no Case Else, so other entries fall out of the Select without
                        ' using a slot.
                        Select Case oSource.EditFlag
                            Case DRADEVIO.bt.psa.V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Copying stops once every recorded slot is filled; any remaining
                                ' source entries are ignored.
                                If iCount2 >= iCount1 Then Exit For
                                ' The existing element is filled in place, so the returned
                                ' reference is discarded.
                                ConvertItem(oSource, destList.Item(iPickup(iCount2)), oAppOption)
                                iCount2 += 1
                        End Select
                    Next
                End If
            End If
            ' The number of destination entries overwritten; 0 when no slot or no source entry
            ' qualified.
            MoveCollection = iCount2
        End Function

        ''' <summary>
        ''' Fills dest, or a new V54 user when dest is Nothing, from one V34 user and returns it. A
        ''' Nothing source returns Nothing and changes nothing. Any field this method skips keeps
        ''' the value dest already held, which matters when MoveCollection passes an existing
        ''' element.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' When present, the user setting is replaced by a new object from
                ' ConvertAuthUserSetting. The later steps that write into .AuthUserSetting then
                ' work on that new object.
                If source.AuthUserSetting IsNot Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If source.UserAuthData IsNot Nothing Then
                    ' UserAuthData is not replaced; its fields are written into the object dest
                    ' already holds.
                    With .UserAuthData
                        ' For the method "BiometricAuth" no auth data is copied, and dest keeps
                        ' its previous values. Any other method copies the method, number, size,
                        ' data and card type, and also copies the card auth data from the source
                        ' user setting onto dest's user setting.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            'do nothing.
                        Else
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
                    ' A new counter object replaces dest's, and each of its five lists is rebuilt
                    ' in source order. When there is no source counter, dest keeps its existing
                    ' counter.
                    .AuthCounter = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        Dim iIndexLoop As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        iIndexLoop = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndexLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iIndexLoop), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndexLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iIndexLoop), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndexLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iIndexLoop), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndexLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iIndexLoop), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For iIndexLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iIndexLoop), Nothing))
                        Next
                    End With

                End If
                ' The refer level switch and value are copied from the source user setting into
                ' dest's user setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'iteraçao
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty new groups, numbered "1" to "20" as strings, are added after whatever
                    ' ReferGroupList already holds; only ReferGroupNo is set on each.
                    Dim oReferLicenceGroup As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing
                    For iLoop As Integer = 1 To 20
                        oReferLicenceGroup = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        oReferLicenceGroup.ReferGroupNo = iLoop.ToString()
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With
                ' The V34 flag is mapped to the separate V54 enum through CCommon.GetEditFlag
                ' instead of being copied.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V34toV54.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a Nothing variable passed by a caller receives the new object;
            ' ConvertItem passes Nothing and uses the return value instead.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' source and its nested objects must not be Nothing. Dest's nested objects such as
                ' FunctionLimit and TotalPrint are written into, not created, so they must already
                ' exist.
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
                ' SynchronizedTrack becomes On only when the copied track name is neither Nothing
                ' nor zero-length. IsNot vbNullString is a reference test against Nothing, and the
                ' second test catches a zero-length name. For example, "Sales" gives On, while a
                ' missing or zero-length name gives Off.
                If .TrackName IsNot vbNullString AndAlso .TrackName <> String.Empty Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' Unlike CTrack.ConvertTrackSetting, the V54 levels here come from these function
                ' switches, not from the ColorPrint and BwPrint flags.
                With .FunctionLimit
                    ' The eight boolean switches are copied unchanged, before the V54 levels are
                    ' derived from them below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each enabled V34 function maps to a V54 level. The option
                    ' BulkFunctionConvertTrueIsColor decides whether True means "All" or
                    ' "BlackOnly". False always gives "Off". Box, manual address input and scan to
                    ' USB keep only their boolean.
                    If source.FunctionLimit.IsEnablePrint Then
                        ' Example: IsEnablePrint True with BulkFunctionConvertTrueIsColor False
                        ' gives BlackOnly, and with the option True it gives All. The option is
                        ' read only for enabled functions, so oAppOption must not be Nothing
                        ' whenever any function is enabled.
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
                ' The print, colour send and box limits are copied field by field, just as
                ' CTrack.ConvertTrackSetting does for tracks.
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

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and count are copied. source must not be Nothing, and a
            ' supplied dest is overwritten in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, copying the size code and count.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.V4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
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
