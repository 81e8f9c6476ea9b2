' Converts user-authentication data objects from the V34 model into the V612 model.
' CreateCollection builds a new destination list by converting every source item. MoveCollection
' instead overwrites existing destination entries, from a start index onward, whose edit flag is
' Appended or Modified. Both go through ConvertItem, which hands the nested settings to
' ConvertAuthUserSetting and the counter lists to ConvertTypeCounter and ConvertSizeCounter. Each
' converter creates its destination when given Nothing, so the same code fills new objects or
' overwrites existing ones; oAppOption is read only when choosing the Off/All/BlackOnly function
' limits.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV612.UserAuth
''' <summary>
''' All members are Shared and keep no state between calls, so each conversion depends only on its
''' arguments.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' DO配列の設定
    ''' </summary>
    ''' <param name="sourceList">変換元DO</param>
    ''' <param name="oAppOption">コンバートオプション</param>
    ''' <returns>変換後DO</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection
        ' An empty source collection yields an empty destination collection, not Nothing.
        Dim destList As DataObjectV612.Device.UserAuth.CUserInfoCollection = New DataObjectV612.Device.UserAuth.CUserInfoCollection

        For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem build a fresh object; a Nothing
            ' source item comes back as Nothing and is added as such, keeping source and
            ' destination positions aligned.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 既存の配列の末尾以降にDO配列の設定を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元DO</param>
    ''' <param name="destList">変換後DO</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <param name="oAppOption">コンバートオプション</param>
    ''' <returns>対象数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        Dim intCount As Integer
        ' Starts as Nothing and grows by one slot per matching destination entry, so after the
        ' scan it holds exactly intCount indexes in ascending order.
        Dim intIndexList() As Integer = Nothing
        intCount = 0
        Dim j As Integer = 0

        With destList
            ' Runs only when intStartIndex is at most Count - 1, so at least one entry must lie
            ' from the start index to the end. With Count 5 and intStartIndex 2, indexes 2 to 4
            ' are scanned; with intStartIndex 5 nothing is converted and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                '追加部分のEditFlagが、Add, Changeのインデックスを調べる
                For i = intStartIndex To .Count - 1
                    ' Only destination entries already marked Appended or Modified can receive
                    ' converted data; entries with any other flag are passed over.
                    Select Case .Item(i).EditFlag
                        ' The empty branch deliberately falls through to the recording code below,
                        ' while Case Else skips it.
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select

                    ' Example: with intStartIndex 2 and entries 2, 3 and 4 flagged Appended,
                    ' another flag and Modified, the list ends as {2, 4} and intCount as 2.
                    ReDim Preserve intIndexList((intCount))
                    intIndexList(intCount) = i
                    intCount += 1   'EditFlagがAdd, Changeのカウント
                Next

                'EditFlagがAdd, Changeのデータが存在すれば変換する
                If intCount > 0 Then
                    'EditFlagがAdd, Changeのデータの数分だけ繰り返す
                    For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                        ' Pairing is by position: the j-th source item flagged Change, Add or
                        ' Normal is written into the j-th recorded destination index. Items with
                        ' other flags are skipped and use no slot, and qualifying source items
                        ' beyond intCount are not moved.
                        Select Case sourceItem.EditFlag
                            ' The source side accepts one more flag than the destination side,
                            ' Registered, so unchanged source items also consume destination
                            ' slots.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered

                            Case Else
                                Continue For
                        End Select

                        '変換関数の呼び出し
                        If j >= intCount Then Exit For
                        ' The existing destination object is passed in, so ConvertItem fills it in
                        ' place and its return value can be ignored.
                        ConvertItem(sourceItem, .Item(intIndexList(j)), oAppOption)

                        ' The count returned is j, not intCount: with two recorded slots but only
                        ' one qualifying source item, the result is 1 and the second slot is left
                        ' untouched.
                        j += 1  '変換した数のカウント
                    Next
                End If
            End If
        End With

        '変換した数の返却
        Return j
    End Function

    ''' <summary>
    ''' データオブジェクトの値設定
    ''' </summary>
    ''' <param name="source">変換元DO</param>
    ''' <param name="dest">変換後DO</param>
    ''' <param name="oAppOption">コンバートオプション</param>
    ''' <returns>入力した値が設定されたDO</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo _
                                        , ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo _
                                        , ByVal oAppOption As CAppOption _
                                        ) As DataObjectV612.Device.UserAuth.CUserInfo
        ' A Nothing source leaves any supplied destination unchanged.
        If source Is Nothing Then Return Nothing

        '変換データ化
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo

        With dest
            '認証ユーザー設定
            If source.AuthUserSetting IsNot Nothing Then
                ' Nothing is always passed, so a new CAuthUserSetting replaces whatever the
                ' destination held; when the source has none, the destination keeps its existing
                ' setting.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            '拡張パラメータ
            If source.UserAuthData IsNot Nothing Then
                ' Writes into the UserAuthData object the destination already owns; nothing here
                ' creates it.
                With .UserAuthData
                    'BiometricAuth情報は以下以外無い為コンバート
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' Reads source.AuthUserSetting, so this branch requires the source to
                        ' carry an auth user setting as well as auth data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '認証Counter情報
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is created every time, so counters already on the
                ' destination are discarded rather than merged.
                .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    Dim i As Integer = 0

                    .AuthNo = source.AuthCounter.AuthNo     '認証No
                    .UserType = source.AuthCounter.UserType 'ユーザー区分

                    'Totalカウンタリストコピー
                    i = 0
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is copied by index, keeping order; a source list with Count 0
                    ' gives an empty but non-Nothing destination list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    'Copyカウンタリストコピー
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    'Printカウンタリストコピー
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    'ScanFAXカウンタリストコピー
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    'TotalSizeカウンタリストコピー
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            '閲覧レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Unlike the guarded block above, this reads source.AuthUserSetting and
                ' dest.AuthUserSetting unconditionally, so both must be set before this point.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '閲覧グループ設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The 20 group entries are produced regardless of the source, each carrying only
                ' its number as text ("1" to "20"); they are appended to the list as it stands,
                ' with nothing cleared first.
                For i As Integer = 1 To 20
                    Dim oGroup As New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    oGroup.ReferGroupNo = i.ToString()       '閲覧GroupNo

                    'ReferGroupListに追加
                    .ReferGroupList.Add(oGroup)
                Next
            End With

            '編集状態フラグコピー
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The EditFlag set just above is mapped from the V34 enum by GetEditFlag, while this
            ' counter-clear flag is copied as is.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' Returns the same object that was passed in when dest was supplied, otherwise the one
        ' created above.
        Return dest
    End Function

    ''' <summary>
    ''' UserInfoデータのUserAuthInfoのデータオブジェクト値設定
    ''' </summary>
    ''' <param name="source">変換元DO</param>
    ''' <param name="dest">変換後DO</param>
    ''' <param name="oAppOption">コンバートオプション</param>
    ''' <returns>変換後DO</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByVal oAppOption As CAppOption _
                                                  ) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
        '変換データ化
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

        '認証ユーザー設定
        With dest
            ' Fields are copied one to one; the nested objects written below (FunctionLimit,
            ' TotalPrint and so on) are filled in place, so they must already exist on both the
            ' source and the destination.
            .AuthNo = source.AuthNo                             '内部制御
            .UserType = source.UserType                         '内部制御
            .Address = source.Address                           '内部制御
            .UserName = source.UserName                         '設定項目
            .OverWritePassword = source.OverWritePassword       '内部制御
            .Password = source.Password                         '設定項目
            .TargetTrackType = source.TargetTrackType           '内部制御
            .TrackID = source.TrackID                           '内部制御
            .TrackName = source.TrackName                       '設定項目
            .IconID = source.IconID                             '設定項目
            ' Derived from the TrackName just copied: a name such as "Sales" gives "On", while
            ' Nothing or an empty string gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能制限
            With .FunctionLimit
                'チェックボックスの値コピー
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                ' The boolean flags are copied first; the string-valued "2" properties below are
                ' then derived from these same source values.
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                'プリント
                If source.FunctionLimit.IsEnablePrint = False Then
                    ' A disabled function is always "Off"; an enabled one becomes "All" when
                    ' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". Example:
                    ' IsEnablePrint True with the option False gives "BlackOnly".
                    .EnablePrint2 = "Off"
                ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                    .EnablePrint2 = "All"
                Else
                    .EnablePrint2 = "BlackOnly"
                End If

                'プリント送信
                If source.FunctionLimit.IsEnablePrintSend = False Then
                    ' Same three-way rule as for print, applied to print send.
                    .EnablePrintSend2 = "Off"
                ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                    .EnablePrintSend2 = "All"
                Else
                    .EnablePrintSend2 = "BlackOnly"
                End If

                'スキャン
                If source.FunctionLimit.IsEnableScan = False Then
                    ' Same rule for scan; IsEnableBox, IsEnableAddressManualInput and
                    ' IsEnableScanToUsb have no derived counterpart and are only copied above.
                    .EnableScan2 = "Off"
                ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                    .EnableScan2 = "All"
                Else
                    .EnableScan2 = "BlackOnly"
                End If

                'コピー
                If source.FunctionLimit.IsEnableCopy = False Then
                    .EnableCopy2 = "Off"
                ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                    .EnableCopy2 = "All"
                Else
                    .EnableCopy2 = "BlackOnly"
                End If

                'Fax
                If source.FunctionLimit.IsEnableFaxSend = False Then
                    ' Fax follows the same rule, so the one option switches all five functions
                    ' between "All" and "BlackOnly" together.
                    .EnableFaxSend2 = "Off"
                ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                    .EnableFaxSend2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                End If
            End With

            'Print総数制限
            With .TotalPrint
                ' The total-print limit is copied without any check against the black-and-white
                ' and color limits that follow.
                .Limit = source.TotalPrint.Limit                        '内部制御
                .IsLimitOn = source.TotalPrint.IsLimitOn                '内部制御
            End With

            'Printモノクロ枚数制限
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn                  '設定項目
                .IsPrint = source.BwPrint.IsPrint                      '設定項目
                .Limit = source.BwPrint.Limit                          '設定項目
            End With

            'Printカラー枚数制限
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn                '設定項目
                .IsPrint = source.ColorPrint.IsPrint                    '設定項目
                .Limit = source.ColorPrint.Limit                        '設定項目
            End With

            'Scanカラー制限
            With .ColorSend
                ' Only IsSend exists for color sending; there is no limit value to copy.
                .IsSend = source.ColorSend.IsSend                       '設定項目
            End With

            'Boxファイル数制限
            With .BoxNumberLimit
                ' Both forms of the box limit (IsLimitOn/Limit and LimitOn/LimitValue) are copied
                ' independently, with no consistency check between them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn            '内部制御
                .Limit = source.BoxNumberLimit.Limit                    '内部制御
                .LimitOn = source.BoxNumberLimit.LimitOn                '内部制御
                .LimitValue = source.BoxNumberLimit.LimitValue          '内部制御
            End With
        End With

        ' Because dest is ByRef, a destination created here is also written back to the caller's
        ' variable.
        Return dest
    End Function

    ''' <summary>
    ''' TypeCounterの値コピー
    ''' </summary>
    ''' <param name="source">変換元DO</param>
    ''' <param name="dest">変換後DO</param>
    ''' <returns>変換後DO</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        '変換データ化
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

        ' Copies the counter type and count unchanged; a Nothing source is not checked and would
        ' fail on access.
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        ' Called with Nothing from ConvertItem, so it returns a new counter for each source entry.
        Return dest
    End Function

    ''' <summary>
    ''' SizeCounterの値コピー
    ''' </summary>
    ''' <param name="source">変換元DO</param>
    ''' <param name="dest">変換後DO</param>
    ''' <returns>変換後DO</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter _
                                              ) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        '変換データ化
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

        ' Mirrors ConvertTypeCounter, keyed by size code instead of counter type.
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        ' Returns the filled counter, which ConvertItem adds to TotalSizeCounterList.
        Return dest
    End Function

End Class
End Namespace
