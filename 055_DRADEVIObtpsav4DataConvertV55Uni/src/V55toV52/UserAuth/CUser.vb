' Converts user-authentication records from the V55 data objects into their V52 counterparts, one
' field group at a time. CreateCollection builds a new V52 collection from every source item,
' while MoveCollection writes changed source items into selected existing slots of a V52
' collection; both hand each record to ConvertItem. ConvertItem rebuilds the authentication
' settings through ConvertAuthUserSetting, copies card data, rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and fills 20 reference groups. The CAppOption passed
' down each path is used only by the function-limit conversion inside ConvertAuthUserSetting. All
' members are Shared and keep no state between calls.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV52.UserAuth
''' <summary>ユーザー認証情報の変換クラス</summary>
''' <remarks></remarks>
Public Class CUser
    ''' <summary>CUserInfoCollectionを変換する</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>変換時に新しくCUserInfoCollectionクラスを作成する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

        ' A fresh destination is always built, so the V52 result has exactly one entry per source
        ' item, in source order, whatever each item's EditFlag is.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

        ' sourceList must not be Nothing, since For Each over Nothing throws; an empty source
        ' gives an empty collection.
        For Each Item As CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new V52 CUserInfo for
            ' each item.
            destList.Add(ConvertItem(Item, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>CUserInfoCollectionを変換する</summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList">変換先のCUserInfoCollection</param>
    ''' <param name="intStartIndex">書き込み開始位置(０開始)</param>
    ''' <returns>目的のEditFlagのデータ件数</returns>
    ''' <remarks>変換時は変換前のCUserInfoCollectionクラスのEditFlagでフィルタをかける</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        '自身のEditFlagを設定するためのインデックス配列
        Dim EditFlagIndexList As Integer() = Nothing
        '自身のEditFlagを設定するカウンタ
        Dim intEditFlagIndexCount As Integer = 0
        '変換元のEditFlagを設定するためのカウンタ
        Dim intEditFlagCount As Integer = 0

        Dim i As Integer

        With destList
            ' Work is done only when at least one destination entry lies at or after
            ' intStartIndex; otherwise nothing is converted and 0 is returned.
            If intStartIndex < .Count Then
                'EditFlagがModifyのもの
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Registered or Modified are treated as
                    ' writable slots; any other flag skips that index.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one element per match, so after the loop it
                            ' holds exactly intEditFlagIndexCount indices in ascending order.
                            ReDim Preserve EditFlagIndexList(intEditFlagIndexCount)
                            EditFlagIndexList(intEditFlagIndexCount) = i
                            intEditFlagIndexCount += 1
                    End Select
                Next
                ' With no writable slot the source is not read at all and the function returns 0.
                If intEditFlagIndexCount > 0 Then
                    'コレクション内の全てのデータ
                    For Each Item As CUserInfo In sourceList
                        ' Add, Modify and Delete source entries beyond the collected slots are
                        ' not written.
                        Select Case Item.EditFlag
                            ' Source items with any other V55 flag are skipped and use up no slot.
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                                If intEditFlagCount >= intEditFlagIndexCount Then Exit For
                                ' Source items are matched to slots in order. Example: destination
                                ' of 5 entries, start index 2, flags at 2 and 4 Registered or
                                ' Modified and at 3 neither, so slots are [2, 4]; three Appended
                                ' source items put the first into entry 2, the second into entry
                                ' 4, and the third is dropped.
                                ConvertItem(Item, .Item(EditFlagIndexList(intEditFlagCount)), oAppOption)
                                intEditFlagCount += 1
                        End Select
                    Next
                End If
            End If

        End With

        ' The count equals the number of slots filled, never more than the number of slots
        ' collected (2 in the example above).
        Return intEditFlagCount

    End Function
    ''' <summary>CUserInfoを変換する</summary>
    ''' <param name="source">変換元のCUserInfo</param>
    ''' <param name="dest">変換先のCUserInfo(Nothing可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing; for CreateCollection this means a Nothing entry is
        ' added.
        If source Is Nothing Then Return Nothing
        ' When a destination is passed, as from MoveCollection, it is updated in place and also
        ' returned.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

        Dim intIndex As Integer
        Dim intRefGroupNo As Integer
        Dim objUserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            ' The destination's AuthUserSetting is always replaced by a newly converted object, so
            ' settings already held by an existing destination are discarded.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then 'V2.6.0追加
                ' Values are written into the UserAuthData object dest already holds; none is
                ' created here.
                With .UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth"; for any
                    ' other method dest.UserAuthData keeps its previous values.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            ' When the source has no AuthCounter, the destination's existing AuthCounter is left
            ' untouched.
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object and new lists are created, so counters from an earlier
                ' conversion never mix with the copied ones.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intIndex = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Each element is converted into a new V52 counter because Nothing is
                        ' passed as its destination; the same pattern follows for the other four
                        ' lists.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If

            'CUserInfo.AuthUserSetting.ReferLicenceでセットしてくれないため、強制的にかく
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the enable flag and level are copied; the source's group settings are not
                ' read.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                For intRefGroupNo = 1 To 20
                    objUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objUserReferLicenceGroup.ReferGroupNo = intRefGroupNo.ToString
                    .ReferGroupList.Add(objUserReferLicenceGroup)
                Next
            End With

            ' The V55 flag is mapped to a V52 flag by the shared helper rather than copied, since
            ' the two enums differ.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '初期化フラグを追加 　V2.6.10
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' With Nothing passed for dest this is the only reference to the new object.
        Return dest

    End Function
    ''' <summary>AuthUserSettingを変換する</summary>
    ''' <param name="source"></param>
    ''' <param name="dest">Nothing可。</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a newly created object also replaces the caller's variable; source is
        ' used without a Nothing check and must be set.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            ' Plain fields are copied as they are, including the password and its overwrite flag.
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
            ' Each limit group is written into the sub-object dest already holds rather than being
            ' replaced.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'V2.6.1で追加✂　-><- 2011.05.30 DataConvert変更
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'V2.6.1で追加✂　-><- 2011.05.30 DataConvert変更

            'V2.6.0で追加✂　-><- 2011.03.17 ACCMN DataConvert変更  Start
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit

            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'V2.6.0で追加✂　-><- 2011.03.17 ACCMN DataConvert変更 　End
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb         'V2.6.10以下をuncommentを追加
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint     'V2.6.12追加
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead             'V2.6.12追加
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser       'V2.6.12追加 
                '******************ユニティ不吻合問題9892 修正開始****************
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV55toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV55toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV55toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                '******************ユニティ不吻合問題9892 修正終了   ****************                
                .EnableScan2 = source.FunctionLimit.EnableScan2                     'V2.6.13追加?
                '2013/12/12 修正開始 ユ_不吻合問題 #160
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2            'V2.6.13追加?
                '2013/12/12 修正終了 
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so either
            ' form is available to V52 readers.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        ' The same object is both returned and left in dest.
        Return dest
    End Function
    ''' <summary>CTypeCounterを設定する</summary>
    ''' <param name="source"></param>
    ''' <param name="dest">Nothing可</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
        ' source is used without a check; dest is ByRef, so a created counter also reaches the
        ' caller's variable.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            ' Only the type and count are carried over; a V52 counter gains nothing else from the
            ' source.
            .Count = source.Count
        End With

        'V2.6.6 2012.04.17 対応済 -><- Counterが永続的にリセットされない
        Return dest
    End Function
    ''' <summary>CSizeCounterを設定する</summary>
    ''' <param name="source"></param>
    ''' <param name="dest">Nothing可</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
        ' As with type counters, a Nothing dest is replaced by a new V52 size counter visible to
        ' the caller through ByRef.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        ' The size code and count are the only values carried from the source.
        Return dest
    End Function

End Class
End Namespace
