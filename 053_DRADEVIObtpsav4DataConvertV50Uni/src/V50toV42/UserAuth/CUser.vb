' Converts user-authentication records from the V50 data objects into their V42 counterparts.
' CreateCollection builds a new V42 list with one freshly converted entry per source.
' MoveCollection instead writes converted sources into existing entries of a V42 list. Both go
' through ConvertItem, which delegates the account settings to ConvertAuthUserSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter. The application option only matters when a
' V50 function setting reads "BlackOnly", where it decides whether that function stays enabled.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV42.Common

Namespace V50toV42.UserAuth
Public Class CUser
    ''' <summary>
    ''' Passes Nothing as the target, so each V50 entry becomes a brand-new V42 object and the
    ''' result keeps the source order.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                           ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV42.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV42.Device.UserAuth.CUserInfoCollection

        For Each Item As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing source item, and that result is handed to
            ' Add unchanged.
            destList.Add(ConvertItem(Item, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten, which is never more than the number
    ''' of eligible destination entries or the number of qualifying sources.
    ''' </summary>
    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim i As Integer
        ' Holds the destination positions that may be overwritten, in ascending order. It stays
        ' unallocated until the first Appended or Registered entry is found.
        Dim intTargetIndex As Integer()
        Dim intConvertCount As Integer
        intConvertCount = 0
        Dim k As Integer = 0

        With destList
            ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the last
            ' index. So a start past the end leaves destList untouched.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    ' Appended and Registered entries both qualify and are treated alike. Example:
                    ' from start 0, flags Registered, (other), Appended give targets 0 and 2 and a
                    ' count of 2.
                    Select Case .Item(i).EditFlag
                        Case v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Grows the array by one slot per hit, keeping earlier indexes, so its
                            ' length always equals intConvertCount after the increment.
                            ReDim Preserve intTargetIndex(intConvertCount)
                            intTargetIndex(intConvertCount) = i
                            intConvertCount = intConvertCount + 1
                        Case v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intTargetIndex(intConvertCount)
                            intTargetIndex(intConvertCount) = i
                            intConvertCount = intConvertCount + 1
                        Case Else
                            '削除の場合は登録しない
                            'その他の場合は基本的にない
                    End Select
                Next

                If intConvertCount > 0 Then
                    ' Sources are paired with the collected targets by order. The k-th source
                    ' flagged NO_EDITED, NEW_EDITED or BUNDLE_EDITED is written into entry
                    ' intTargetIndex(k). Sources with other flags are skipped and use no target,
                    ' and qualifying sources past the last target are left out.
                    ' Example: with start 2 and targets at 3 and 5, the first two qualifying
                    ' sources fill entries 3 and 5.
                    For Each objSource As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        Select Case objSource.EditFlag
                            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected target has been filled, so any
                                ' remaining sources are ignored.
                                If k >= intConvertCount Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' returned reference is not needed here.
                                ConvertItem(objSource, .Item(intTargetIndex(k)), oAppOption)
                                k = k + 1
                        End Select
                    Next
                End If

            End If

        End With

        ' k counts only sources actually written, so it can be smaller than intConvertCount when
        ' too few sources qualify.
        Return k
    End Function

    ''' <summary>
    ''' Fills dest when one is given, otherwise a new V42 object, and returns it. Account settings
    ''' are always rebuilt, while card data and counters are copied only when the source provides
    ''' them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo, ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV42.Device.UserAuth.CUserInfo

        ' A missing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting create a new settings object, so
            ' whatever AuthUserSetting dest held before is replaced rather than merged.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only for the "CardAuth" method. For any other method the
                    ' destination's UserAuthData keeps its previous values.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must run after the settings object is replaced above, otherwise the
                        ' copied card data would be lost with the old object.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing one, so the five lists below hold
                ' only converted source counters. When the source has no counters, dest keeps its
                ' old ones.
                .AuthCounter = New DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer
                    i = 0

                    ' Each list is converted element by element into new V42 counters, keeping the
                    ' source order and count.
                    .TotalCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next

                End With

            End If

            '閲覧レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            '閲覧グループ設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends groups numbered "1" through "20" to the freshly created settings object.
                ' These entries carry only their number and take nothing from the source's group
                ' settings.
                For j As Integer = 1 To 20
                    Dim Dense As New DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dense.ReferGroupNo = j.ToString()
                    .ReferGroupList.Add(Dense)
                Next
            End With

            ' The V50 edit flag is translated by CCommon.GetEditFlag rather than copied, because
            ' the two versions use separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies the account fields and limits from the V50 settings. dest is ByRef, so a Nothing
    ''' argument is replaced by the new object in the caller's variable too. Several copied values
    ''' are overridden further down.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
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

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .FunctionLimit
                ' The Print, Scan, PrintSend, Copy and FaxSend flags copied here are overwritten
                ' below from the string settings, so only the remaining flags keep their source
                ' values.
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

                ' Each of the five functions is derived from its V50 string: "All" enables it,
                ' "BlackOnly" follows the application option, and any other value disables it.
                ' Example: EnableCopy2 = "BlackOnly" with the option False gives IsEnableCopy =
                ' False.
                With source.FunctionLimit
                    'プリンタ
                    If .EnablePrint2 = "BlackOnly" Then
                        ' oAppOption is only read when a setting is "BlackOnly", so it is not
                        ' consulted for other values.
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                    'プリントSend
                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                    'コピー
                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                    '読み込み
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                    'Fax送信
                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    ' These three permissions are forced on regardless of the values copied from
                    ' the source above.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

            End With

            ' Both the old-style and new-style limit fields are copied, so either representation
            ' stays available in V42.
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
    ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
    ''' ByRef, the caller's variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the paper size code and count the same way, creating dest when Nothing and handing it
    ''' back through the ByRef argument as well.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
