' Converts user-authentication records from the V74 data objects into the V421 data objects,
' either as a new collection or by filling existing slots of a V421 collection. CreateCollection
' and MoveCollection both pass each user through ConvertItem. ConvertItem builds the account
' settings with ConvertAuthUserSetting first, then writes card data, usage counters and reference
' settings into the result. It uses ConvertTypeCounter and ConvertSizeCounter for each counter
' entry. Every member is shared and no state is kept between calls, so callers need no setup
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV421.Common

Namespace V74toV421.UserAuth
Public Class CUser

#Region "CreateCollection"

    ''' <summary>
    ''' Builds a fresh V421 collection with one converted entry per source item, in source order and
    ''' whatever each item's edit flag. ConvertItem returns Nothing for a Nothing source item, and
    ''' that Nothing is added as it is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                             ByVal oAppOption As CAppOption) _
                                       As DataObjectV421.Device.UserAuth.CUserInfoCollection


        Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList

            ' Passing Nothing as the destination makes ConvertItem allocate a new V421 user for
            ' each entry.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next
        Return destList

    End Function
#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' Reuses existing V421 entries instead of appending. Slots at or after intStartIndex whose
    ''' flag is Registered or Deleted are overwritten, in ascending index order, by source users
    ''' flagged Registered, Appended or Modified, in source order. The return value is how many
    ''' slots were filled. Only entries of destList are modified; the collection object itself is
    ''' not replaced.
    ''' </summary>
    Public Shared Function MoveCollection( _
                                ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        Dim oExtractList() As Integer = Nothing
        Dim isINdex As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim oSourceItem As DataObjectV74.Device.UserAuth.CUserInfo
        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= destList.Count - 1 Then
            ' First pass collects the free slot indices. Example: Count 5, intStartIndex 2, flags
            ' at 2, 3 and 4 are Registered, another flag, Deleted. oExtractList becomes {2, 4} and
            ' isINdex becomes 2.
            For i = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The index array grows by one element per free slot, so it is exactly
                        ' isINdex long when this loop ends.
                        ReDim Preserve oExtractList(isINdex)
                        oExtractList(isINdex) = i
                        isINdex += 1
                End Select
            Next
            ' With no free slot the source list is not scanned and 0 is returned.
            If isINdex > 0 Then
                ' Continuing the example, if the sources are flagged Modified, Registered and
                ' Appended, the first two fill slots 2 and 4, the loop exits on the third, and 2
                ' is returned. Sources with other flags are skipped without using a slot.
                For Each oSourceItem In sourceList
                    Select Case oSourceItem.EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The entry is filled in place, so the returned object is not needed.
                            ' Qualifying items beyond the last slot are not converted.
                            If j >= isINdex Then Exit For
                            ConvertItem(oSourceItem, destList.Item(oExtractList(j)), oAppOption)
                            j += 1
                    End Select
                Next
            End If
        End If
        ' j counts converted items, so it never exceeds the number of free slots found.
        Return j
    End Function

#End Region


#Region "ConvertItem"

    ''' <summary>
    ''' Converts one user. When dest is given, it is updated in place and returned. Otherwise a new
    ''' V421 user is created. A Nothing source yields Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) _
                                       As DataObjectV421.Device.UserAuth.CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.CUserInfo
        End If

        With dest

            ' This must run before the card and reference-setting steps below, because they write
            ' into dest.AuthUserSetting. The call is given Nothing, so a new settings object
            ' always replaces whatever a supplied dest held.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'CUserAuthData
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is copied only for the "CardAuth" method. For any other method the
                    ' destination UserAuthData fields are left as they were.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data is taken from the source account settings, not from
                        ' UserAuthData, and lands on the settings object just created above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'CAuthCounter
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is created each time, so counters already on a supplied
                ' dest are discarded. When the source has no counter object, the destination
                ' counter is left unchanged.
                .AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intJ As Integer = 0

                    '総合カウンタ
                    .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five counter lists is rebuilt entry by entry. An empty source
                    ' list gives an empty destination list, since the loop bound is then -1.
                    For intJ = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intJ), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intJ = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intJ), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intJ = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intJ), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intJ = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intJ), Nothing))
                    Next

                    'TotalSizeCounter
                    .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intJ = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intJ), Nothing))
                    Next

                End With

            End If

            'CUserReferLevelSetting
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The reference level is copied field by field into the settings object created by
                ' ConvertAuthUserSetting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'ReferGroupSetting
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                'IsReferGroupSettingsがFalseでも、20アイテム追加しておく
                For i As Integer = 1 To 20
                    ' Group numbers are stored as the strings "1" through "20" and added to
                    ' whatever ReferGroupList already holds.
                    Dim ReferLicenceGroup As New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ReferLicenceGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(ReferLicenceGroup)
                Next
            End With

            ' The V74 edit flag is translated by the shared helper rather than cast directly,
            ' because the two versions define separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

#End Region


#Region "ConvertAuthUserSetting"
    ''' <summary>
    ''' Copies the V74 account settings onto dest, creating it when Nothing. Because dest is ByRef,
    ''' a caller passing a variable also gets the new object back through it. The source and its
    ''' nested setting objects are read without a Nothing check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            ' Identity, password and tracking fields are copied one to one.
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

            'CTotalPrint
            With .TotalPrint
                ' Print limits are copied value for value. Only the IsPrint flags are overridden
                ' later in this method.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'CBwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'CColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With


            'CColorSend
                .ColorSend.IsSend = source.ColorSend.IsSend


            'Function
            With .FunctionLimit
                ' The Print, Scan, PrintSend, Copy and FaxSend flags copied here are overwritten
                ' below from the V74 string fields. So their boolean source values do not reach
                ' the result.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint                     'Print
                .IsEnableScan = source.FunctionLimit.IsEnableScan                       'ScanToPC
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend             'Send(プリントボックス)
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                       'Copy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend                 'Fax送信
                .IsEnableBox = source.FunctionLimit.IsEnableBox                         'BoxOperation
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput               'EnableOperation
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb             'ScanToUsb(BTコピー対象)
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice           'AuthDevice(BTコピー対象)

                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint         'MobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead                 'UsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser           'WebBrowser

                'EnablePrint2 -> EnablePrint
                Select Case source.FunctionLimit.EnablePrint2
                    ' Only the exact string "Off" disables the function. Any other value of the
                    ' string field, whatever the boolean field said, enables it. The same rule is
                    ' applied to the next four fields.
                    Case "Off"
                        dest.FunctionLimit.IsEnablePrint = False
                    Case Else
                        dest.FunctionLimit.IsEnablePrint = True
                End Select

                'EnablePrintSend2 -> EnablePrintSend
                Select Case source.FunctionLimit.EnablePrintSend2
                    Case "Off"
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Case Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                End Select

                'EnableCopy2 -> EnableCopy
                Select Case source.FunctionLimit.EnableCopy2
                    Case "Off"
                        dest.FunctionLimit.IsEnableCopy = False
                    Case Else
                        dest.FunctionLimit.IsEnableCopy = True
                End Select

                'EnableScan2 -> EnableScan
                Select Case source.FunctionLimit.EnableScan2
                    Case "Off"
                        dest.FunctionLimit.IsEnableScan = False
                    Case Else
                        dest.FunctionLimit.IsEnableScan = True
                End Select

                'EnableFaxSend2 -> EnableFaxSend
                Select Case source.FunctionLimit.EnableFaxSend2
                    Case "Off"
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Case Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                End Select

                ' These three assignments override the values copied above, so the converted user
                ' can always colour-send and print in colour and monochrome, whatever the V74
                ' settings were.
                dest.ColorSend.IsSend = True

                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

            End With        'FunctionLimit

            'BoxNumberLimit
            With .BoxNumberLimit
                ' Both pairs of box-number limit fields are carried over unchanged, with no
                ' reconciliation between them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Copies a counter's type and count into dest, creating it when Nothing. ConvertItem always
    ''' passes Nothing, so each converted list holds new objects rather than references to source
    ''' counters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                    ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for counters keyed by size code. ConvertItem uses it for
    ''' the total size counter list.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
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
