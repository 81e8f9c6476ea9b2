' Converts V30 user-authentication records into V521 ones. CreateCollection builds a fresh V521
' collection, while MoveCollection overwrites existing destination entries in place. Both route
' each record through ConvertItem. ConvertItem hands the user settings to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The app option is consulted
' only inside ConvertAuthUserSetting, where BulkFunctionConvertTrueIsColor decides how an enabled
' function is written.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V30toV521.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts every source entry, in order, into a newly created V521 object, because Nothing
        ''' is passed as the destination. An empty source list gives an empty collection, and a
        ''' Nothing entry would be added as Nothing because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.UserAuth.CUserInfoCollection
            Dim rtn As New DataObjectV521.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                rtn.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return rtn
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Only entries at or after
        ''' intStartIndex whose flag is Appended or Modified are eligible, and they are filled in
        ''' order from the source entries whose flag is Registered, Appended or Modified. Example:
        ''' destination Count 6, intStartIndex 2, and flags at 2..5 of Appended, Registered,
        ''' Modified, Appended give slots 2, 4 and 5. Five qualifying sources then fill three slots
        ''' and return 3, while two sources fill slots 2 and 4, leave 5 untouched and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim idx As Integer
            Dim cnt As Integer
            ' Holds the destination indexes that may be overwritten, grown by one slot per match
            ' with ReDim Preserve so earlier indexes are kept.
            Dim intIdx() As Integer = Nothing
            cnt = 0
            Dim sourceCnt As Integer = 0
            With destList
                ' The scan runs only while intStartIndex is below Count; otherwise nothing is
                ' written and 0 is returned. Example: with Count 5 and intStartIndex 5, there is
                ' no scan.
                If intStartIndex < .Count Then
                    For idx = intStartIndex To .Count - 1
                        ' Destination entries with any other flag are skipped and are never
                        ' written.
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else : Continue For
                        End Select
                        ReDim Preserve intIdx(cnt)
                        intIdx(cnt) = idx
                        cnt = cnt + 1
                    Next
                    ' With no eligible slot, the source list is not read at all.
                    If cnt > 0 Then
                        For Each source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                            ' A source entry with any other flag is passed over without using up a
                            ' slot, so the pairing follows qualifying entries only, not raw
                            ' positions.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every slot is filled, so surplus qualifying
                                    ' sources are ignored.
                                    If sourceCnt >= cnt Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value of ConvertItem is not needed here.
                                    ConvertItem(source, .Item(intIdx(sourceCnt)), oAppOption)
                                    sourceCnt = sourceCnt + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return sourceCnt
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one when dest is
        ''' Nothing. Because dest is passed ByVal, a newly created object reaches the caller only
        ''' through the return value. EditFlag and IsExecuteCounterClear are set even when both
        ''' nested settings are absent.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV521.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.UserAuth.CUserInfo
            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.UserAuth.CUserInfo
            End If
            Dim idxMax As Integer
            Dim idx As Integer

            With dest
                ' The settings object is replaced with a newly built one rather than merged into
                ' the existing one, because Nothing is passed as its destination.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                ' When a counter block is present, a new block replaces the destination's, and
                ' each of the five lists is rebuilt from scratch. For an empty source list idxMax
                ' is -1, so its loop does not run and the list stays empty. Example: three entries
                ' give idxMax 2 and indexes 0 to 2.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV521.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        idx = 0
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        idxMax = source.AuthCounter.TotalCounterList.Count - 1
                        For idx = 0 To idxMax
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        idxMax = source.AuthCounter.CopyCounterList.Count - 1
                        For idx = 0 To idxMax
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        idxMax = source.AuthCounter.PrintCounterList.Count - 1
                        For idx = 0 To idxMax
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        idxMax = source.AuthCounter.ScanFaxCounterList.Count - 1
                        For idx = 0 To idxMax
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        idxMax = source.AuthCounter.TotalSizeCounterList.Count - 1
                        For idx = 0 To idxMax
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                        Next
                    End With
                End If
                ' Runs under the same condition that set AuthUserSetting above, so the object
                ' written here is the one just built. The refer level is copied from the source,
                ' then twenty groups numbered "1" to "20" are appended. These groups carry only
                ' their number; none of their data is taken from the source.
                If Not source.AuthUserSetting Is Nothing Then
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                Dim DestReferGroup As DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    For idx = 1 To 20
                        DestReferGroup = New DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        DestReferGroup.ReferGroupNo = idx.ToString
                        .ReferGroupList.Add(DestReferGroup)
                    Next
                End With
                End If
                ' The V30 flag is mapped through the shared GetEditFlag rather than copied,
                ' because the source and destination flag enums are different types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' The source and each of its nested setting objects are dereferenced without a check, so
        ''' none may be Nothing. A destination created here is also handed back through the ByRef
        ''' parameter.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Derived from the TrackName just copied: "Sales" gives "On", while Nothing or an
                ' empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The boolean flags are copied as they are, and five of them (all except
                ' IsEnableBox) also get a string form. False gives "Off", and True gives "All"
                ' when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". Example:
                ' IsEnableCopy True with the option False gives EnableCopy2 "BlackOnly".
                ' oAppOption is read only when a flag is True.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    If (source.FunctionLimit.IsEnablePrint = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnablePrintSend = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableScan = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableCopy = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableFaxSend = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                ' The limit groups are written field by field into the sub-objects the destination
                ' already holds; none of them is created here.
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
        ''' Copies the counter type and count, creating the destination when it is Nothing. Because
        ''' dest is ByRef, the caller's variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count, creating the destination when it is Nothing. The new
        ''' object is handed back both through the ByRef parameter and as the result.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
