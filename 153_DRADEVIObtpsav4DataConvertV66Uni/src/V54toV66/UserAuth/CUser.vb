' Converts user-authentication records from the V54 data objects into their V66 counterparts.
' CreateCollection builds a fresh V66 collection, while MoveCollection writes converted data into
' selected entries of an existing V66 list. Both go through ConvertItem for each record.
' ConvertItem gets the user setting from ConvertAuthUserSetting and rebuilds counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down to
' ConvertAuthUserSetting, the only place it changes a value. Every member is Shared and no state
' is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V54toV66.Common

Namespace V54toV66.UserAuth
Public Class CUser

    ''' <summary>
    ''' Builds a new V66 collection with one converted entry per source entry, in source order.
    ''' Because ConvertItem returns Nothing for a Nothing source entry, such an entry is added to
    ''' the result as Nothing.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV54.Device.UserAuth.CUserInfoCollection _
        , ByVal oAppOption As CAppOption _
        , ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection

        For Each item As DataObjectV54.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V66 CUserInfo for every
            ' item.
            destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next item

        Return destList

    End Function

    ''' <summary>
    ''' Overwrites existing V66 entries in place instead of appending, and returns how many source
    ''' items were converted. Example: destList has 5 entries, intStartIndex is 1, and only entries
    ''' 1 and 3 are Appended or Modified. If three source items qualify, the first goes into slot 1,
    ''' the second into slot 3, the third is dropped, and the result is 2. A start index past the
    ''' end, including an empty list, returns 0.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV54.Device.UserAuth.CUserInfoCollection _
        , ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection _
        , ByVal intStartIndex As Integer _
        , ByVal oAppOption As CAppOption _
        , ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intCount As Integer = 0
        ' Holds the destList indices that may receive data, in ascending order. It grows by one
        ' element per qualifying slot.
        Dim destIndex As Integer() = Nothing
        Dim totalIndex As Integer = 0


        'EditFlagがAddもしくはModifyのものだけに絞り込む
        With destList
            ' Both the slot scan and the copy run only under this bound.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only the V66 Appended and Modified flags mark a slot as writable. All other
                    ' flags are skipped.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ReDim Preserve destIndex(intCount)
                    destIndex(intCount) = i
                    intCount += 1
                Next i

                '絞り込んだものにつき、ID指定がなければそのまま順次移し変える
                If (intCount > 0) Then
                    ' Source items pair with slots by position, not by any key. The n-th
                    ' qualifying source item goes to the n-th qualifying slot.
                    For Each item As DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' On the source side, Registered also qualifies, in addition to
                            ' Appended and Modified.
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot has been filled, so extra source
                                ' items are ignored rather than appended.
                                If totalIndex >= intCount Then Exit For
                                ' The return value is discarded here because ConvertItem fills the
                                ' existing object passed as dest.
                                ConvertItem(item, destList.Item(destIndex(totalIndex)), oAppOption, IsMonochrome)
                                totalIndex += 1
                            Case Else
                        End Select
                    Next item
                End If
            End If
        End With

        ' This equals the number of slots written, never more than intCount.
        Return totalIndex
    End Function

    ''' <summary>
    ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
    ''' source returns Nothing without touching dest.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV54.Device.UserAuth.CUserInfo _
        , ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo _
        , ByVal oAppOption As CAppOption _
        , ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CUserInfo

        With dest
            ' This must run before the card and refer-licence steps below, because it replaces
            ' AuthUserSetting with a newly built object. Values written into the old object would
            ' be lost.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' User authentication data is carried over only for card authentication. For
                    ' any other method, dest.UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' CardAuthData is set on the setting object created above, so it is copied
                        ' only in the card case.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counter, dest keeps its existing AuthCounter. Otherwise a new
            ' one replaces it.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt element by element in source order. Passing
                    ' Nothing makes ConvertTypeCounter create a new V66 counter for each element.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            '################################
            '参照権コピーIDの参照権範囲の設定
            '################################
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' These values are copied here because ConvertAuthUserSetting does not copy
                ' ReferLicence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '###########################
            'グループ番号の生成（1～20）
            '###########################
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Adds 20 refer groups whose ReferGroupNo values are the strings "1" to "20". They
                ' are added to the ReferGroupList of the freshly built AuthUserSetting.
                For i As Integer = 1 To 20
                    Dim RefLicenceGroup As New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    RefLicenceGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(RefLicenceGroup)
                Next i
            End With

            ' The V54 edit flag is mapped to the V66 enumeration by CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the user setting field by field into dest, or into a new object when dest is Nothing.
    ''' Because dest is ByRef, the caller's variable also receives any new object. The source is
    ''' used without a Nothing check, so it must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting _
        , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting _
        , ByVal oAppOption As CAppOption _
        , ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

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

            ' Each nested With writes into the sub-objects that dest already holds. Those
            ' sub-objects must exist once dest is constructed.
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
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' On a colour device, the three colour-dependent function limits are copied
                ' unchanged.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, "BlackOnly" becomes "All" and every other value
                    ' passes through. Example: "BlackOnly" with IsMonochrome True is stored as
                    ' "All", but with IsMonochrome False it stays "BlackOnly".
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' Scan and fax-send limits are copied the same way whatever IsMonochrome is.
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
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. Callers pass
    ''' Nothing and use the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
        , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter, reusing dest when one
    ''' is given.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
        , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
