' Converts user authentication records from the V42 data objects into the V66 ones.
' CreateCollection builds a new V66 collection by converting each source item, while
' MoveCollection fills slots already present in a V66 collection in place. Both go through
' ConvertItem, which rebuilds the user settings with ConvertAuthUserSetting and rebuilds each
' counter list with ConvertTypeCounter and ConvertSizeCounter. The application option is passed
' down only so that ConvertAuthUserSetting can decide how enabled functions map to the
' colour-aware function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.Common

Namespace V42toV66.UserAuth
Public Class CUser

#Region " CreateCollection "

    ''' <summary>
    ''' Returns a new V66 collection with one converted entry per source item, in source order, and
    ''' an empty source gives an empty collection. Each item is converted into a fresh object
    ''' because Nothing is passed as the target.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        Dim _Collection As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        For Each _Item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            _Collection.Add(DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.UserAuth.CUser.ConvertItem(_Item, Nothing, oAppOption))
        Next
        Return _Collection
    End Function

#End Region   ' "CreateCollection"

#Region " MoveCollection "

    ''' <summary>
    ''' Overwrites existing entries of destList rather than appending. Slots from intStartIndex
    ''' onward whose edit flag is Deleted or Registered are taken in index order, and each is filled
    ''' by the next source item flagged Registered, Appended or Modified. Returns the number of
    ''' slots filled, which is zero when the start index is past the end or when no slot qualifies.
    ''' Qualifying source items beyond the free slots are not moved.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim _cnt As Integer
        Dim _index As Integer
        Dim _editMap() As Integer = Nothing
        Dim _member As Integer

        _index = 0
        _member = 0

        With destList
            ' With an empty destList, Count - 1 is -1, so any start index of zero or more returns
            ' zero here.
            If intStartIndex > .Count - 1 Then
                Return _member
            End If

            '-----------------------------------------------------------
            'もう正直マッピングもIndexも自信ないです
            '-----------------------------------------------------------

            'GETマップ
            For _cnt = intStartIndex To .Count - 1
                ' The two empty Case branches leave the Select and reach the map code below, and
                ' every other flag skips the slot. Example: flags Appended, Deleted, Modified,
                ' Registered, Deleted with intStartIndex 1 give the map 1, 3, 4.
                Select Case .Item(_cnt).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case Else
                        Continue For
                End Select

                ' The array grows by one per qualifying slot, so _index ends as the number of free
                ' slots and _editMap(k) holds the destList index of the k-th one.
                ReDim Preserve _editMap(_index)
                _editMap(_index) = _cnt
                _index += 1
            Next

            ' With no free slot nothing can be moved, so the source is not read at all.
            If _index <= 0 Then
                Return _member
            End If

            'コピーLoop
            For Each _Item As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                ' Source items with other flags are skipped and use no slot. Continuing the
                ' example, four qualifying source items fill slots 1, 3 and 4, the fourth reaches
                ' the Exit For, and 3 is returned.
                Select Case _Item.EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The entry is filled in place, so the return value of ConvertItem is
                        ' not needed. Once every slot is filled, the remaining items are not
                        ' moved.
                        If _member >= _index Then Exit For
                        ' ConvertItem replaces the slot's AuthUserSetting with a new object, but
                        ' it replaces the slot's AuthCounter only when the source item has one.
                        ConvertItem(_Item, .Item(_editMap(_member)), oAppOption)
                        _member += 1
                    Case Else
                        Continue For
                End Select
            Next
        End With

        ' Slots that were not reached keep their previous contents.
        Return _member
    End Function

#End Region   ' "MoveCollection"

#Region " ConvertItem "

    ''' <summary>
    ''' Converts one user into dest, creating dest when it is Nothing, and returns it. A Nothing
    ''' source returns Nothing and leaves dest untouched. Order matters here: the user settings are
    ''' rebuilt first, and the card data and refer settings are written into that new settings
    ''' object afterwards, because the rebuild would otherwise discard them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
        End If

        Dim cnt As Integer
        Dim icnt As Integer
        Dim authDate As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim authRefer As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim referGroup As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a new settings object on every
            ' call, so any settings already on dest are replaced, not merged.
            .AuthUserSetting = _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.UserAuth.CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'ユーザー認証データ.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for card authentication, and any other
                    ' method leaves dest's UserAuthData as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This must come after the settings rebuild above, or that rebuild would
                        ' drop the card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counter, dest's existing AuthCounter is left unchanged.
            ' Otherwise it is replaced by a new counter whose lists are all rebuilt from the
            ' source.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    '----------------------------
                    '操作について
                    '----------------------------
                    '機内のカウンタ値設定は、その人物が機内に存在しない場合でも、操作回数は 一定です。
                    '管理者がカウンタ値を設定する時、それはある一定の金額にする事です。一定回数、一定金額
                    'のブロックで機内カウンタは人物に配布されています。
                    'ですので、FW3.5現在、１カウント分のカウントの咬合・不全にはかかわらず機内カウンタを一定回数設定する事になります。
                    'まとめると
                    'EX) 機内の残カウントがユーザA(残1)ユーザB(残15)のユーザB 1504カウントの時に
                    'ユーザAに対して1500を設定すると 機内にはユーザAのカウントは3。ユーザB 1503が残ります。(プリント動作は関係ありません）
                    'Du1のユーザーマネージャーではユーザが1500のカウント(一定数   -> 管理機能と同じ)を持っている時にユーザ間移動を行う事ができます。
                    '(Du2のユーザーマネージャーは任意機能の範囲なため現在確認中)
                    'で、結果としてA15 B->A0になります。
                    'カウントをユーザャーから抹消するには1500×5の削除が必要です。
                    '(任意FWの操作ではこちらが多いかもしれません。)
                    'ユーザーマネージャーの方がカウント削除に対しては楽です。

                    'このことからカウント関連操作に対しては事象が複雑になり、
                    '必ずしも機内のカウントと機外のカウントが完全一致する動作を行わない事例が発生してきます。
                    '同期方法をこのように取ること等の変更は 操作フローを一意で管理する運用ルールでしか動作は担保できません。
                    '
                    cnt = 0
                    ' Each list is a new collection, so counters already on dest never carry over.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For cnt = 0 To source.AuthCounter.TotalCounterList.Count - 1

                        ' authDate is passed ByRef, and ConvertTypeCounter stores the object it
                        ' creates in it. Resetting it on each pass makes every entry a separate
                        ' object. Without the reset, the second pass would overwrite the first
                        ' counter's object and add it again, so all entries would be one object
                        ' holding the last values.
                        authDate = Nothing
                        .TotalCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.TotalCounterList(cnt), authDate))
                    Next

                    ' The copy, print and scan/fax lists follow the same rebuild-and-reset pattern
                    ' as the total list.
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For cnt = 0 To source.AuthCounter.CopyCounterList.Count - 1

                        authDate = Nothing
                        .CopyCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.CopyCounterList(cnt), authDate))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For cnt = 0 To source.AuthCounter.PrintCounterList.Count - 1

                        authDate = Nothing
                        .PrintCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.PrintCounterList(cnt), authDate))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For cnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1

                        authDate = Nothing
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cnt), authDate))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For cnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                        ' authRefer is reset for the same reason as authDate, so each size counter
                        ' is its own object.
                        authRefer = Nothing
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cnt), authRefer))
                    Next
                End With
            End If

            ' This writes into the new AuthUserSetting built at the start of the method, not into
            ' any settings dest had before.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                'Change 2013/05/16 使用制限設定以外のレベル管理に対応
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            '-- 2013/05/15 インデックスを初期化
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Adds twenty groups numbered "1" to "20", as strings, to the new settings' group
                ' list. No group data is read from the source, so any other group fields keep
                ' whatever the CUserReferLicenceGroup constructor gives them.
                For icnt = 1 To 20
                    referGroup = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referGroup.ReferGroupNo = icnt.ToString
                    .ReferGroupList.Add(referGroup)
                Next
            End With

            ' The V42 edit flag is mapped to the V66 enum by CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region   ' "ConvertItem"

#Region " ConvertAuthUserSetting "

    ''' <summary>
    ''' Copies the V42 user settings into dest, creating dest when it is Nothing; because dest is
    ''' ByRef, the caller's variable then holds the new object too. Nested groups such as
    ''' FunctionLimit and TotalPrint are written into the objects already on dest, not replaced.
    ''' source is read directly, so it must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            ' Add 2009/12/25 本体設定：更新業務
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            ' Add 2010/10/15
            .IconID = source.IconID
            ' Add 2010/11/19
            .AccountStop = source.AccountStop

            ' FW3.5の場合は、空文字になっている可能性があるため再判定
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' The flag is derived from the TrackName just copied: an empty or Nothing
                ' TrackName gives "Off", and any other text gives "On".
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
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                ' Add 2011/03/25
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                ' Add 2011/09/15 usb direct print対応  
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' Add 2011/09/15 カラーならAll,モノクロならBlackのみでコンバートする設定を追加
                'Add 2015/09/30 FW4.151 全部フルカラーに対応
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' Each enabled function becomes "All" or "BlackOnly" depending on the option,
                    ' and each disabled one becomes "Off". The option is read only inside these
                    ' True branches, so it is dereferenced only when at least one of the five
                    ' functions is enabled. Example: IsEnableCopy True with the option False gives
                    ' EnableCopy2 "BlackOnly".
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With
            ' The limit groups below are copied field by field from the matching source groups,
            ' into the group objects already on dest.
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

                ' Add 2011/31/03
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

#End Region   ' "ConvertAuthUserSetting"

#Region " ConvertTypeCounter "

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because dest
    ''' is ByRef, the caller's variable receives the new object, which is why ConvertItem resets its
    ''' variable before each call.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region   ' "ConvertTypeCounter"

#Region " ConvertSizeCounter "

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count; ConvertItem
    ''' likewise resets authRefer before each call.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region   ' "ConvertSizeCounter"

End Class
End Namespace
