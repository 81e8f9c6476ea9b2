' Converts user-authentication records from the V72 data objects into their V50 counterparts.
' CreateCollection builds a new V50 collection with one converted entry per source item.
' MoveCollection instead writes source entries over existing destination entries flagged Modified,
' pairing them in order. Both rely on ConvertItem, which rebuilds the user's setting block through
' ConvertAuthUserSetting, copies card-auth data and counters, and fills the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The application option object is passed down only so
' that the print-related function limits can be mapped by the common helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth


Namespace V72toV50.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        Dim xitems As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

        ' Each source item becomes a new V50 object, in source order; a Nothing item makes
        ' ConvertItem return Nothing, and that Nothing is added as an entry.
        For Each xitem As CUserInfo In sourceList
            xitems.Add(ConvertItem(xitem, Nothing, oAppOption))
        Next

        Return xitems

    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. For example, with five destination
    ''' entries, a start index of 2 and Modified flags at indexes 2 and 4, the targets are [2, 4].
    ''' If the source flags are Registered, other, Modified, Added, the first item fills index 2,
    ''' the third fills index 4, and the loop stops at the fourth, returning 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                    ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Indexes of destination entries that may be overwritten, in ascending order; the array
        ' grows by one slot per hit.
        Dim intEditFlagTarget() As Integer = Nothing
        Dim intEditFlagTargetCount As Integer = 0
        Dim intEditFlagConvertedCount As Integer = 0

        With destList
            ' Returns 0 without touching the list when the start index is beyond the last
            ' index.
            If intStartIndex >= .Count Then
                Return 0
            End If

            '差分のコピー先indexを取得
            For i As Integer = intStartIndex To (.Count - 1)
                ' Only entries flagged Modified become targets; every other flag keeps its
                ' destination entry untouched.
                Select Case .Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                        ReDim Preserve intEditFlagTarget(intEditFlagTargetCount)
                        intEditFlagTarget(intEditFlagTargetCount) = i
                        intEditFlagTargetCount += 1
                End Select
            Next

            '差分コピー処理
            If intEditFlagTargetCount > 0 Then
                ' Source items are consumed in collection order, so the n-th eligible source item
                ' always lands in the n-th target slot.
                For Each oItem As CUserInfo In sourceList
                    Select Case oItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added, _
                            DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Stops once every target slot has been filled; any remaining eligible
                            ' source items are ignored.
                            If intEditFlagConvertedCount >= intEditFlagTargetCount Then Exit For
                            ' ConvertItem fills the existing destination object in place, so its
                            ' return value is not needed here.
                            ConvertItem(oItem, .Item(intEditFlagTarget(intEditFlagConvertedCount)), oAppOption)
                            intEditFlagConvertedCount += 1
                    End Select
                Next
            End If

        End With

        Return intEditFlagConvertedCount

    End Function

    ''' <summary>
    ''' A Nothing dest makes a new object; otherwise the given object is overwritten field by field.
    ''' Note that AuthUserSetting is always replaced with a fresh object, even when dest is
    ''' supplied.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        ' A missing source yields Nothing instead of an empty V50 record.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

        With dest
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Auth data and the setting's CardAuthData are copied only for card
                    ' authentication; for any other method the destination's UserAuthData is left
                    ' as it was.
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

            If source.AuthCounter IsNot Nothing Then
                ' The counter block is recreated rather than merged, so counters already on dest
                ' are discarded.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' One loop variable is reused across all five list copies; each loop preserves
                    ' source order by index.
                    Dim i As Integer = 0

                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' ConvertTypeCounter receives Nothing, so every entry is a new V50 counter
                        ' object.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through their own converter because they carry a size
                        ' code instead of a counter type.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

            End If

            'ライセンスを参照したかフラグ
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' This reads source.AuthUserSetting.ReferLicence without a Nothing check, so the
                ' source must carry that nested object.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty group entries numbered "1" to "20" to the setting created above;
                ' only the group numbers are set, and nothing is read from the source's group
                ' setting.
                For i As Integer = 1 To 20
                    Dim oSubItem As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oSubItem.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(oSubItem)
                Next
            End With

            ' The edit flag is translated between the two enum sets by the common helper, not
            ' copied as a number.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Because dest is ByRef, a Nothing argument is replaced by the new object in the caller's
    ''' variable as well as in the return value. The source and all of its nested limit objects are
    ''' dereferenced unchecked, so they must exist.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

        ' When an existing object is passed in, its nested limit objects (TotalPrint, BwPrint and
        ' the rest) must already exist, since the code writes into them directly.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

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
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                '"2008/06/12　Add Start
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                '"2008/06/12　Add End
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                '出力
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV72toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV72toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)                                              '"2014/09/17　Add
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV72toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2     '"2009/08/28　Add
                .EnableFileUpload = source.FunctionLimit.EnableFileUpload   '"2011/01/12　Add
                .EnableFileDownload = source.FunctionLimit.EnableFileDownload   '"2011/01/12　Add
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
    ''' Copies the counter type and count into dest, creating dest first if it is Nothing. The ByRef
    ''' parameter means a supplied Nothing variable also receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but for per-size counters keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
End Class
End Namespace
