' Converts v3.0 user-authentication records into v6.7 ones, deriving some new v6.7 values from the
' source data and from an application option. CreateCollection builds a fresh list by calling
' ConvertItem once per source user. MoveCollection instead overwrites existing v6.7 users in
' place, pairing them in order with source users. ConvertItem is the hub: it hands the setting
' block to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter,
' then fills the refer settings and the edit flag itself. All members are Shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v2.Common.CEnumeratedDefine.DataObject
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Common

Namespace V30toV67.UserAuth
    Public Class CUser

#Region "V3.0 → V6.7"

        ''' <summary>
        ''' CUserInfoCollectionデータをv30→v67に変換します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection
            ' Each call returns a new collection; sourceList is only read.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection

            ' sourceListの件数分ループ
            For Each bufSource As CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create each v6.7 user. A Nothing entry
                ' in sourceList makes ConvertItem return Nothing, and that Nothing is what gets
                ' passed to Add.
                destList.Add(ConvertItem(bufSource, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CUserInfoCollectionデータをv30→v67にコレクションを移し変えます
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト</param>
        ''' <param name="intStartIndex">開始番号オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Holds the destList positions that will receive converted data. ReDim Preserve grows
            ' it by one slot per match, so it stays Nothing when nothing matches.
            Dim objIndexArray() As Integer = Nothing
            Dim intArrayIndex As Integer = 0

            Dim intIndex As Integer
            ' Starts at zero as the Integer default. It counts both the source users consumed and
            ' the destination slots filled, and it is the return value.
            Dim intCount As Integer
            Dim objItem As CUserInfo


            'フル検索
            With destList
                ' A start index past the last item skips all work and returns 0. With an empty
                ' destList, Count - 1 is -1, so any start index of 0 or more also returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        'Change, Deleteのみ変換対象
                        Select Case .Item(intIndex).EditFlag
                            ' Only destination users already marked Modified or Deleted are
                            ' overwritten; users with other flags at these positions are left
                            ' untouched.
                            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve objIndexArray(intArrayIndex)
                                objIndexArray(intArrayIndex) = intIndex
                                intArrayIndex += 1
                        End Select
                    Next

                    'Change, Deleteがあれば変換実行
                    If intArrayIndex > 0 Then

                        ' Example: destList flags [Registered, Modified, New, Deleted] with start
                        ' 0 collect indices [1, 3]. Source flags [New, Registered, Modified,
                        ' Registered] then put source 1 into dest 1 and source 2 into dest 3. At
                        ' source 3, intCount is 2, the loop exits, and 2 is returned.
                        For Each objItem In sourceList

                            'Newを除いて変換を実行
                            Select Case objItem.EditFlag
                                ' Source users with any flag other than these three, such as New,
                                ' are skipped without taking a slot, so they are neither written
                                ' nor counted.
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    'Change, Deleteがある場合
                                    If intCount >= intArrayIndex Then Exit For
                                    ' The existing v6.7 object is passed as dest, so ConvertItem
                                    ' writes into it in place and replaces its EditFlag with the
                                    ' one mapped from the source; the returned reference is not
                                    ' needed.
                                    ConvertItem(objItem, .Item(objIndexArray(intCount)), oAppOption)

                                    intCount += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination users overwritten, which never exceeds the
            ' number of Modified or Deleted slots found.
            Return intCount
        End Function

        ''' <summary>
        ''' CUserInfoクラスデータをv30→v67に変換します
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing, and no object is created or changed.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                ' A dest that is passed in is reused, so an existing user from MoveCollection
                ' keeps every property this method does not assign.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
            End If

            Dim intIndex As Integer

            With dest
                '認証設定
                If source.AuthUserSetting IsNot Nothing Then
                    ' ConvertAuthUserSetting receives Nothing as dest, so a new setting object
                    ' replaces whatever dest.AuthUserSetting held instead of being merged into it.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' When the source has counters, a new counter object replaces dest's. When the
                    ' source has none, dest.AuthCounter is left as it was.
                    .AuthCounter = New bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex2 As Integer = 0

                        '累計
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from empty and converted item
                        ' by item in source order, so a source list with 3 entries yields a new
                        ' list of exactly 3.
                        For intIndex2 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex2), Nothing))
                        Next

                        'コピー
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex2 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex2), Nothing))
                        Next

                        'プリンタ
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex2 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex2), Nothing))
                        Next

                        'スキャン・FAX
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex2 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex2), Nothing))
                        Next

                        '合計用紙カウンタ
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex2 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex2), Nothing))
                        Next
                    End With
                End If

                '参照設定(レベル設定)
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy ReferLicence, so the refer-level flag
                    ' and level are copied here onto the setting object it built.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照設定(グループ)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are appended to ReferGroupList. No group
                    ' data comes from the source, so every other group property keeps the value a
                    ' new CUserReferLicenceGroup starts with.
                    Dim objItem As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    '1～20分のグループを作成
                    For intIndex = 1 To 20
                        'CUserReferLicenceGroupを生成
                        objItem = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        'グループ番号を設定
                        objItem.ReferGroupNo = intIndex.ToString()
                        'コレクションに追加
                        .ReferGroupList.Add(objItem)
                    Next
                End With

                '編集状況を設定
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            'v1.1で新規もしくは変更されたプロパティはデフォルト値が入る

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSettingクラスデータをv30→v67に変換します
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so when Nothing is passed in, the caller's variable also receives the
            ' new instance. Nested objects such as FunctionLimit, TotalPrint and BoxNumberLimit
            ' are written into rather than created, so they must already exist on dest.
            If dest Is Nothing Then
                dest = New v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo                         '認証番号
                .UserType = source.UserType                     'ユーザー種類
                .Address = source.Address                       'メールアドレス
                .UserName = source.UserName                     'ユーザー名
                .OverWritePassword = source.OverWritePassword   '上書きパスワード
                .Password = source.Password                     'パスワード
                .TargetTrackType = source.TargetTrackType       '連動処理をする場合の同期対象のトラック種類
                .TrackID = source.TrackID                       'トラックID
                .TrackName = source.TrackName                   'トラック名

                '同期トラック名の有無で同期の設定を自動で上書きする
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' SynchronizedTrack is derived rather than copied: any non-empty track name
                    ' gives "On", while Nothing or an empty string gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'ファンクション設定
                With .FunctionLimit
                    ' The v3.0 on/off flags are copied unchanged and also drive the three-state
                    ' "2" properties set below; IsEnableBox has no such counterpart here.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint         '印刷使用
                    .IsEnableScan = source.FunctionLimit.IsEnableScan           'スキャン使用
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend '転送(印刷機能にて出力)使用
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy           'コピー使用
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend     'FAX送信使用
                    .IsEnableBox = source.FunctionLimit.IsEnableBox             'ボックス使用

                    '印刷有効
                    If source.FunctionLimit.IsEnablePrint Then
                        ' An enabled function becomes "All" when BulkFunctionConvertTrueIsColor is
                        ' True and "BlackOnly" when it is False; a disabled function becomes
                        ' "Off". For example, IsEnablePrint True with the option False gives
                        ' EnablePrint2 = "BlackOnly". oAppOption is read only inside these enabled
                        ' branches.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            '環境設定がTrue=Color
                            .EnablePrint2 = "All"
                        Else
                            '環境設定がFalse=BW
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        '印刷無効
                        .EnablePrint2 = "Off"
                    End If

                    '転送(印刷機能にて出力)有効
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            '環境設定がTrue=Color
                            .EnablePrintSend2 = "All"
                        Else
                            '環境設定がFalse=BW
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '転送(印刷機能にて出力)無効
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan, copy and fax send each apply the same mapping from their own source
                    ' flag, so all three can differ from one another.
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            '環境設定がTrue=Color
                            .EnableScan2 = "All"
                        Else
                            '環境設定がFalse=BW
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            '環境設定がTrue=Color
                            .EnableCopy2 = "All"
                        Else
                            '環境設定がFalse=BW
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            '環境設定がTrue=Color
                            .EnableFaxSend2 = "All"
                        Else
                            '環境設定がFalse=BW
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                'プリントブロック情報-トータル
                With .TotalPrint
                    ' The print-block and color-send limits are copied field by field into dest's
                    ' existing sub-objects, with no range checks.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'プリントブロック情報-白黒
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'プリントブロック情報-カラー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '送信制限情報-カラー
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス制限(v1.3で追加)
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied,
                    ' with no conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            'v1.4で新規もしくは変更されたプロパティはデフォルト値が入る

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounterクラスデータをv30→v67に変換します
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            ' dest is created only when Nothing, so a counter passed in keeps its other
            ' properties; ConvertItem always passes Nothing and gets a fresh one.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType   'カウンタタイプ
                .Count = source.Count               'カウンタ数
            End With

            'v1.4で新規もしくは変更されたプロパティはデフォルト値が入る

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounterクラスデータをv30→v67に変換します
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter: a new object only when dest is
            ' Nothing, then the size code and count are copied.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode     '用紙サイズコード
                .Count = source.Count           'カウンタ数
            End With

            'v1.4で新規もしくは変更されたプロパティはデフォルト値が入る

            Return dest
        End Function

#End Region

    End Class
End Namespace
