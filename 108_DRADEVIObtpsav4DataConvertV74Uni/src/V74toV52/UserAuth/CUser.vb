' Converts user authentication records from the V74 data objects into the V52 data objects.
' CreateCollection builds a new V52 collection. MoveCollection instead writes converted items into
' reusable entries of an existing V52 collection. Both send each record through ConvertItem, which
' calls ConvertAuthUserSetting for the user settings and ConvertTypeCounter and ConvertSizeCounter
' for each counter entry. The CAppOption argument is only passed on to translate the print-related
' function limits. No state is shared between calls, so the functions can be called in any order.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV52.UserAuth

    ''' <summary>
    ''' Holds only Shared functions. Each converter fills the V52 object it is given, or creates one
    ''' when given Nothing, and returns it.
    ''' </summary>
    Public Class CUser


        ''' <summary>
        ''' Produces one new V52 item per V74 item, in source order. A Nothing entry in the source
        ''' list becomes a Nothing entry in the result, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
            Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                oDest.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return oDest
        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones. The slots are the dest
        ''' entries from intStartIndex onward whose flag is Appended or Registered. Qualifying
        ''' source items fill these slots in order, and the number written is returned. Example:
        ''' dest has 5 items and intStartIndex is 1. The flags at 1 to 4 are Appended, some other
        ''' flag, Registered, Registered, so the slots are 1, 3 and 4. With four qualifying sources,
        ''' the first three go to slots 1, 3 and 4, and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Grows by one element per slot found, through ReDim Preserve. It stays Nothing when
            ' no slot qualifies, and the i > 0 check keeps it from being read then.
            Dim iIndex As Integer() = Nothing
            Dim i As Integer = 0
            ' Counts the converted items and also serves as the index of the next slot to fill.
            Dim j As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    For iPos As Integer = intStartIndex To .Count - 1
                        Select Case .Item(iPos).EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve iIndex(i)
                                iIndex(i) = iPos
                                i = i + 1
                        End Select

                    Next
                    If i > 0 Then
                        For Each oSrc As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                            Select Case oSrc.EditFlag
                                ' Only new, modified or referenced sources use up a slot. Other
                                ' flags are skipped and do not advance j. Qualifying items
                                ' beyond the last slot are not converted.
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If j >= i Then Exit For
                                    ' Fills the existing destination object, so no entries are
                                    ' added to or removed from destList.
                                    ConvertItem(oSrc, .Item(iIndex(j)), oAppOption)
                                    j = j + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return j
        End Function

        ''' <summary>
        ''' Returns Nothing only when source is Nothing. Otherwise it fills dest, or a new object
        ''' when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, so any
                ' AuthUserSetting already on dest is replaced rather than merged. The reference
                ' level and group settings below are therefore written into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the source method equals "CardAuth". For
                        ' any other method, dest.UserAuthData keeps what it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so this is the
                            ' only place it reaches the new setting, and only for card
                            ' authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one. Each list below is rebuilt
                    ' from empty, so its length matches the source list's length.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter, which carries SizeCode
                        ' instead of CounterType.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Copies the reference level into the setting object created by
                ' ConvertAuthUserSetting above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty reference groups numbered "1" through "20" as strings.
                    ' Nothing is taken from the source groups, so every converted user gets the
                    ' same twenty entries.
                    For i As Integer = 1 To 20
                        Dim oRefGrp As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oRefGrp.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oRefGrp)
                    Next
                End With

                ' Edit flags are mapped through CCommon.GetEditFlag rather than assigned directly,
                ' because the V74 and V52 flags are separate enum types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller that passes a variable holding Nothing gets the new object
        ''' back in it. source and each of its nested settings are read without null checks, so they
        ''' must all be set. Nested groups such as TotalPrint are written into the sub-objects dest
        ''' already holds.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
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
                .AccountStop = source.AccountStop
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
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' The copy, print and print-send limits are translated by
                    ' ConvertFunctionLimitV74toV52forPrint using the app options. The scan and fax
                    ' limits below are copied unchanged.
                    .EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Common.CCommon.ConvertFunctionLimitV74toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Common.CCommon.ConvertFunctionLimitV74toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV52.Common.CCommon.ConvertFunctionLimitV74toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
        ''' Copies the counter type and count into dest, creating it when it is Nothing. Because
        ''' dest is ByRef, a caller that passed a Nothing variable gets the new object back in it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, with SizeCode in place of the counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
