' Converts user authentication records from the V611 data model to the V612 model.
' CreateCollection builds a fresh list, and MoveCollection writes into free slots of an existing
' list. Both send each user through ConvertItem. ConvertItem first rebuilds the user setting with
' ConvertAuthUserSetting. It then layers card data, the counter lists, reference-level data and
' twenty empty reference groups on top of that setting. IsMonochrome only affects the colour-mode
' strings of the function limits, and the counters are copied field by field by the two small
' counter helpers.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V611toV612.Common

Imports V611UserInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfoCollection
Imports V611UserInfo = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo
Imports V611UserAuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting
Imports V611TypeCounter = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
Imports V611SizeCounter = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
Imports V611EditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag

Imports V612UserInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
Imports V612UserInfo = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
Imports V612UserAuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
Imports V612AuthCounter = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
Imports V612TypeCounter = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
Imports V612TypeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
Imports V612SizeCounter = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
Imports V612SizeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
Imports V612UserReferLicenceGroup = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
Imports V612EditFlag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag


Namespace V611toV612.UserAuth

Public Class CUser


    ''' <summary>
    ''' Each source user becomes a new V612 user, in the same order, because ConvertItem is given no
    ''' destination. A Nothing entry in the source list is added as Nothing, since ConvertItem
    ''' returns Nothing for a missing source.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V611UserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V612UserInfoCollection
        Dim destList As New V612UserInfoCollection

        For Each Item As V611UserInfo In sourceList
            destList.Add(ConvertItem(Item, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function


    ''' <summary>
    ''' Reuses free slots in an existing list instead of appending. It returns how many slots were
    ''' overwritten, which is zero when intStartIndex is past the last index or no slot is free.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V611UserInfoCollection, ByRef destList As V612UserInfoCollection, _
                                                    ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim intIndex As Integer() = Nothing
        Dim intCounter As Integer = 0
        Dim intCounter2 As Integer = 0

        ' First pass: collect, in ascending order, the indexes from intStartIndex onward whose
        ' entry is Deleted or NotRegistered. The array grows by one per match. For example, a list
        ' of five with intStartIndex 2 where entries 2 and 4 are free gives intIndex {2, 4} and
        ' intCounter 2.
        With destList
            '新しい項目の位置を探す
            If intStartIndex <= destList.Count - 1 Then
                For intIndex2 As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intIndex2).EditFlag
                        Case V612EditFlag.Deleted, V612EditFlag.NotRegistered
                            ReDim Preserve intIndex(intCounter)
                            intIndex(intCounter) = intIndex2
                            intCounter = intCounter + 1
                    End Select
                Next
            End If

            'fwにない項目を設定する
            If intCounter > 0 Then
                ' Second pass: source users flagged Appended, Registered or Modified fill the
                ' collected slots in order, and other flags are skipped. In the example, the first
                ' two such users go to slots 2 and 4, a third ends the loop, and 2 is returned.
                For Each Item As V611UserInfo In sourceList
                    Select Case Item.EditFlag
                        Case V611EditFlag.Appended, V611EditFlag.Registered, V611EditFlag.Modified
                            If intCounter2 >= intCounter Then Exit For
                            ' The return value is ignored because ConvertItem sets the properties
                            ' of the existing slot object in place.
                            ConvertItem(Item, destList(intIndex(intCounter2)), oAppOption, IsMonochrome)
                            intCounter2 = intCounter2 + 1
                    End Select
                Next
            End If

        End With

        Return intCounter2
    End Function


    ''' <summary>
    ''' When dest is given, its fields are overwritten on that object, and when it is Nothing a new
    ''' user is created. Either way the result is returned, and a missing source gives Nothing
    ''' without touching dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V611UserInfo, ByVal dest As V612UserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V612UserInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V612UserInfo

        Dim i As Integer
        Dim j As Integer
        Dim Referlicence As V612UserReferLicenceGroup

        With dest
            ' This always replaces AuthUserSetting with a new object. It must run before the
            ' card-data copy and the reference settings below, which write into this new setting
            ' and would otherwise be lost.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            'ソースの認証データがnullではないときのみ設定
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only users whose method is exactly "CardAuth" get their auth data copied.
                    ' For any other method the destination's auth data keeps whatever it already
                    ' held.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        'Card情報を設定
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End If
                End With
            End If

            'ソースの認証カウンターがnullではないときのみ設定
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing one. Each of the five source lists is
                ' walked without a null check, so the source counter is expected to carry all of
                ' them, possibly empty. Entries keep their order and each is copied through the
                ' type or size helper.
                .AuthCounter = New V612AuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    .TotalCounterList = New V612TypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V612TypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V612TypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V612TypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V612SizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            'ユーザレベル認証Setting
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the reference-level switch and value are taken from the source, on top of
                ' the setting built at the start.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty reference groups are added, numbered "1" to "20" as strings. No group
                ' data is read from the source, so they carry only their numbers.
                For j = 1 To 20
                    Referlicence = New V612UserReferLicenceGroup
                    Referlicence.ReferGroupNo = j.ToString()

                    .ReferGroupList.Add(Referlicence)
                Next
            End With

            ' The V611 edit flag is mapped to the V612 enumeration by the shared CCommon helper
            ' rather than cast directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies the user's identity, print limits, colour send, function limits and box-number limit
    ''' member by member. dest is ByRef, so a setting created here is also handed back through the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V611UserAuthUserSetting, ByRef dest As V612UserAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V612UserAuthUserSetting
        If dest Is Nothing Then dest = New V612UserAuthUserSetting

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

            'ユーザカラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With


            'Function Limitは必ずIC120なので個別設定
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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' For colour devices the three colour-mode strings pass through unchanged. For
                ' monochrome devices "BlackOnly" becomes "All", so a copy limit of "BlackOnly"
                ' arrives as "All" while any other value, such as "None", is kept.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '★★★モノクロ対応の場合は、旧version(2.3)のBlackOnly->Allに変換
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' Scan and fax-send modes are copied as they are in both cases.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            'BoxNumberLimitは必ずIC461なので個別設定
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
    ''' Copies the counter type and count. dest is ByRef, so a newly created counter is also
    ''' returned through the argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V611TypeCounter, ByRef dest As V612TypeCounter) As V612TypeCounter
        If dest Is Nothing Then dest = New V612TypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V611SizeCounter, ByRef dest As V612SizeCounter) As V612SizeCounter
        If dest Is Nothing Then dest = New V612SizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class

End Namespace
