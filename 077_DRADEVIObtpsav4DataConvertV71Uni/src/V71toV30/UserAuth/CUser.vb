' Converts user-authentication user records from the V71 object model into the V30 model.
' CreateCollection builds a new V30 list, and MoveCollection writes converted users into chosen
' existing V30 entries. Both go through ConvertItem, which builds the user setting with
' ConvertAuthUserSetting, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, and adds default refer-licence groups. Unlike the track converter, the
' application option object is passed down the whole chain, because it decides how "BlackOnly"
' function permissions become V30 booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth


Namespace V71toV30.UserAuth
    Public Class CUser


        ''' <summary>
        ''' Produces one converted user per source entry, in source order. oAppOption is passed
        ''' through unchanged to every ConvertItem call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                ret.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Reuses existing destList entries instead of appending. It first records slot indexes at
        ''' or after intStartIndex, then converts matching source users into those slots in order.
        ''' It returns the number of slots written, which is 0 when intStartIndex is not below
        ''' destList.Count or when no slot is found.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim ret() As Integer = Nothing
            Dim i As Integer
            Dim iAddCount As Integer = 0
            Dim iChangeCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex < .Count) Then
                    ' Each index whose V30 flag matches the Case list is appended to ret, so ret
                    ' holds slot positions in ascending order and iChangeCount is their count.
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve ret(iChangeCount)
                                ret(iChangeCount) = i
                                iChangeCount += 1

                        End Select
                    Next i
                    If (iChangeCount > 0) Then
                        ' Source users flagged None, RegisteredDelayApply or Register fill the
                        ' collected slots in order; other users are skipped and use no slot. Users
                        ' that qualify beyond the slots are not written.
                        For Each item As CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The bound is checked before converting, so each slot is
                                    ' written at most once and the return value never exceeds
                                    ' iChangeCount.
                                    If iAddCount >= iChangeCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place
                                    ' rather than creating a new one, so the list entry keeps its
                                    ' identity.
                                    ConvertItem(item, destList.Item(ret(iAddCount)), oAppOption)
                                    iAddCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return iAddCount
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one when it is
        ''' Nothing. The user setting is always rebuilt as a new object, so a reused dest loses its
        ''' previous AuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim i As Integer
            Dim j As Integer
            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            With dest
                ' source.AuthUserSetting is read without a check, and oAppOption is needed
                ' whenever a function permission is "BlackOnly".
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' Everything up to the End If runs only when the source has counters: the counter
                ' lists, the refer-level copy and the default refer groups. A user without
                ' AuthCounter therefore keeps whatever refer-licence data the new AuthUserSetting
                ' starts with.
                If (Not source.AuthCounter Is Nothing) Then
                    .AuthCounter = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                    ' The refer-level flag and level are copied from the source setting into the
                    ' AuthUserSetting created a few lines above.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Adds twenty groups numbered "1" to "20" as strings to the freshly
                        ' created setting's ReferGroupList. Only the group number is set on each
                        ' group; the source's refer-group data is not read.
                        For j = 1 To 20
                            Dim referlicence As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            referlicence.ReferGroupNo = j.ToString()
                            .ReferGroupList.Add(referlicence)
                        Next j
                    End With

                End If
                ' The V71 flag goes through the shared mapping helper, and the counter-clear
                ' request is copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the V71 user setting into dest, creating dest when it is Nothing. source and its
        ''' TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit are read
        ''' without null checks. dest's matching sub-objects must already exist.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' The six boolean permissions are copied first. Print, print-send, copy, scan and
                ' fax send are then overwritten by the string rules below, so only IsEnableBox
                ' keeps its copied value.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' For each string permission, "All" gives True. "BlackOnly" gives the value of
                    ' BulkFunctionConvertBluckOnlyIsTrue, and any other value, including Nothing,
                    ' gives False. Example: with EnableCopy2 "BlackOnly" and the option False,
                    ' IsEnableCopy becomes False even if the copied IsEnableCopy was True.
                    With source.FunctionLimit
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                        ' These three flags are set to True whatever the source held, overriding
                        ' the values copied into ColorSend, ColorPrint and BwPrint above.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With

                ' Both forms of the box limit, the flag and limit pair and the LimitOn and
                ' LimitValue pair, are copied unchanged.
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
        ''' Copies counter type and count, creating dest when it is Nothing. The ByRef parameter
        ''' hands a newly created object back to a caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies size code and count, creating dest when it is Nothing. ConvertItem always passes
        ''' Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
