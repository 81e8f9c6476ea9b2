' Converts user-authentication records from the DataObjectV40 model into the DataObjectV65 model.
' CreateCollection builds a new V65 collection by passing each source row to ConvertItem.
' MoveCollection instead writes source rows over existing V65 rows whose edit flag is Appended or
' Modified. ConvertItem fills one V65 user from one V40 user and hands the user settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' CAppOption passed down this chain is read only in ConvertAuthUserSetting, where it decides
' whether enabled functions become colour or black-only.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV65.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Rows are converted in source order, each into a new V65 object, because dest is passed
        ''' as Nothing. A Nothing source row makes ConvertItem return Nothing, and that result is
        ''' still passed to Add. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As _
            DataObjectV65.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV65.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many destination rows were overwritten. That is at most the number of
        ''' Appended or Modified rows at or after intStartIndex, and at most the number of source
        ''' rows flagged Appended, Modified or Registered.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            Dim intTargetIndices() As Integer = Nothing
            Dim intCounter As Integer = 0
            Dim intUpdateCounter As Integer = 0

            With destList
                ' Nothing is touched and 0 is returned unless at least one row lies from
                ' intStartIndex to the end.
                If intStartIndex <= .Count - 1 Then
                    '追加対象行を求めます。
                    For i = intStartIndex To .Count - 1
                        ' Example: with intStartIndex = 2 and rows 2, 3 and 4 flagged Appended,
                        ' Registered and Modified, intTargetIndices becomes {2, 4} and intCounter
                        ' becomes 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match and stays Nothing when
                                ' nothing matches, which is why the loop below runs only when
                                ' intCounter > 0.
                                ReDim Preserve intTargetIndices(intCounter)
                                intTargetIndices(intCounter) = i
                                intCounter = intCounter + 1
                        End Select
                    Next

                    If intCounter > 0 Then
                        ' Qualifying source rows (ADD, CHANGE or NONE) are paired by position with
                        ' the collected rows, so the third such source row fills the third ADD or
                        ' CHANGE row. Qualifying rows beyond intCounter are not written.
                        For Each item As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Once every collected destination row has been filled, the
                                    ' remaining source rows are ignored.
                                    If intUpdateCounter >= intCounter Then Exit For
                                    ' The existing destination row is filled in place, so it keeps
                                    ' its position in destList. Its EditFlag is replaced with the
                                    ' value derived from this source row.
                                    ConvertItem(item, .Item(intTargetIndices(intUpdateCounter)), oAppOption)
                                    intUpdateCounter = intUpdateCounter + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intUpdateCounter

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating a new user when
        ''' dest is Nothing, and returns that same object, so callers may ignore the result when
        ''' they pass a row.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV65.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV65.Device.UserAuth.CUserInfo
            Dim i As Integer
            Dim j As Integer
            Dim referGroup As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CUserInfo

            With dest
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new settings object,
                    ' which replaces whatever settings dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' For "BiometricAuth" none of the auth data fields are copied, so dest
                        ' keeps the values it already had (defaults for a new user).
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This assignment must come after the settings conversion above.
                            ' Otherwise the replacement of AuthUserSetting would discard the
                            ' copied card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If source.AuthCounter IsNot Nothing Then
                    ' The counter object and all five of its lists are built afresh, so counters
                    ' already on an existing destination row are dropped. Source entries keep
                    ' their order.
                    .AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'カウンタ
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        '容量カウンタ
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' Only the refer level and its enable switch are copied from the source licence
                ' settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are appended. Nothing else is set on
                    ' them, and the source's group list is not read.
                    For j = 1 To 20
                        referGroup = New DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' Common.CCommon.GetEditFlag turns the V40 edit flag into the V65 one. This is the
                ' flag MoveCollection's callers later see on overwritten rows.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller passing a Nothing variable gets that variable set to the
        ''' new object, which is also returned. Sub-objects such as FunctionLimit and TotalPrint are
        ''' not recreated; their fields are written in place on dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As CAppOption) As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' The check reads the TrackName just copied from the source. A Nothing or empty
                ' name gives "Off" and any other name gives "On".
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
                    ' Each boolean function switch also becomes a three-state string. Example:
                    ' IsEnablePrint True with BulkFunctionConvertTrueIsColor False gives
                    ' "BlackOnly", True with the option True gives "All", and False gives "Off"
                    ' whatever the option. The same rule applies to print-send, scan, copy and fax
                    ' send. Box, manual address input and scan-to-USB keep only their boolean.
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

                ' Print limits are copied value for value with no range check. TotalPrint has no
                ' IsPrint switch, unlike the black-and-white and colour limits.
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

                ' Both the boolean and the value forms of the box number limit are copied, so dest
                ' receives whatever combination the source holds.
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
        ''' dest is filled in place when given, otherwise created. The counter type and count are
        ''' copied unchanged.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter,
                                                      ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, but keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter,
                                                      ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
