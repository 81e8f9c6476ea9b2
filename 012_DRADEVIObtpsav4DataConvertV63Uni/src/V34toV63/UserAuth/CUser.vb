' Converts user authentication records from the V34 data model into the V63 data model.
' CreateCollection builds a fresh V63 collection from every source record. MoveCollection instead
' writes Modified source records into existing Appended or Modified entries of an already
' deserialized V63 collection and returns how many it filled. Both routes go through ConvertItem,
' which copies the user setting through ConvertAuthUserSetting, the authentication data, and the
' usage counters through ConvertTypeCounter and ConvertSizeCounter. Each converter fills the
' destination it is given, or a new object when Nothing is passed, and returns it.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.PluginParameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V34toV63.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Imports v34Length = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumConstant

Namespace V34toV63.UserAuth

    Public Class CUser

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        '''<param name="oAppOption">オプションオブジェクト</param> 
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection

            ' The result holds one entry per source item, in source order, and an empty source
            ' gives an empty collection.
            Dim result As New CUserInfoCollection()

            For Each item As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new CUserInfo for each item.
                ' A Nothing item in the source comes back as Nothing and is still added.
                result.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 上位でnew済のコレクションを渡してクローン
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">直列化デシリアライズ済みオブジェクト</param>
        ''' <param name="intStartIndex">変換先コレクションリスト開始インデックス</param>
        '''<param name="oAppOption">オプションオブジェクト</param> 
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            Dim idxCount As Integer
            ' Holds the destList positions that may be overwritten, in ascending order. It grows
            ' by one slot for each position found.
            Dim indexList() As Integer = Nothing

            idxCount = 0
            ' This counts the destination slots filled so far, and it is also the value the
            ' function returns.
            Dim intDestIdx As Integer = 0

            ' Nothing is written and 0 is returned unless intStartIndex is at most destList.Count -
            ' 1.
            If intStartIndex <= destList.Count - 1 Then
                'sourceのEditFlagを変換しコピー対象インデックスを取得
                For i = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Modified, judged by the V63
                    ' flag, become write targets. Every other entry keeps its content.
                    Select Case destList(i).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            'DEL,MINTACHの場合は飛ばす
                            Continue For
                    End Select
                    ' ReDim Preserve grows the array one element at a time, keeping earlier
                    ' positions, so indexList always has exactly idxCount elements.
                    ReDim Preserve indexList(idxCount)
                    indexList(idxCount) = i
                    idxCount += 1
                Next

                '処理対象フラグ追加を行っていた場合、処理
                If idxCount > 0 Then
                    ' Pairs source and destination by order. The n-th Modified source item goes
                    ' into the n-th collected position. For example, with intStartIndex 2, targets
                    ' at 2 and 4, and three Modified source items, the first two fill destList(2)
                    ' and destList(4), the loop then exits, and 2 is returned.
                    For Each item As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' Only source items whose V34 EditFlag is Modified are converted.
                            ' Items with any other flag are skipped without using up a destination
                            ' slot.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                'クローン
                                If intDestIdx >= idxCount Then Exit For
                                ' The return value is not used. The existing destination entry is
                                ' passed as dest so that ConvertItem fills it instead of creating
                                ' a new object.
                                ConvertItem(item, destList(indexList(intDestIdx)), oAppOption)
                                intDestIdx += 1
                            Case Else
                                'UPDフラグ以外は無視する
                                Continue For
                        End Select
                    Next
                End If
            End If

            Return intDestIdx
        End Function

        ''' <summary>
        ''' クローン
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">直列化デシリアライズ済みオブジェクト</param>
        '''<param name="oAppOption">オプションオブジェクト</param> 
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo,
                                               ByVal dest As CUserInfo,
                                               ByVal oAppOption As CAppOption) As CUserInfo

            ' With no source there is nothing to convert, and the supplied dest is not touched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            Dim i As Integer
            Dim idx As Integer

            With dest
                '認証ユーザー情報
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing builds a new CAuthUserSetting, which replaces any setting
                    ' the destination already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '認証データ
                If Not source.UserAuthData Is Nothing Then
                    ' This writes into the destination's existing UserAuthData object rather than
                    ' a new one.
                    With .UserAuthData
                        '生体認証の場合は設定なしとする
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            '※追加
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'Authカウンタ
                If Not source.AuthCounter Is Nothing Then
                    ' A new CAuthCounter replaces any counter the destination had. All five lists
                    ' are then rebuilt from scratch, so they hold only the source's counters.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each counter is converted into a new object because Nothing is
                            ' passed as dest. This keeps the source's order and count for every
                            ' list.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '参照権限情報
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oRefDate As CUserReferLicenceGroup
                    ' Appends twenty new reference groups numbered "1" to "20", stored as strings.
                    ' The loop appends rather than replacing, so any groups already in
                    ' ReferGroupList stay in place.
                    For idx = 1 To 20
                        oRefDate = New CUserReferLicenceGroup
                        oRefDate.ReferGroupNo = idx.ToString
                        .ReferGroupList.Add(oRefDate)
                    Next
                End With

                '登録状態
                .EditFlag = GetEditFlag(source.EditFlag)
                'カウンタクリア保留
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CAuthUserSetting クローン
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        '''<param name="oAppOption">オプションオブジェクト</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As CAuthUserSetting,
                                                      ByVal oAppOption As CAppOption) As CAuthUserSetting

            ' When dest is ByRef and passed as Nothing, the caller's variable also receives the
            ' new object.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            ' The source is read without a Nothing check, so callers must pass a non-Nothing
            ' source. ConvertItem checks this before calling.
            With dest
                'プロパティのインデックス無しプロパティは先に移す
                '認証番号
                .AuthNo = source.AuthNo
                '管理者区分
                .UserType = source.UserType
                'Mailアドレス
                .Address = source.Address
                'UserName
                .UserName = source.UserName
                '上書き指示
                .OverWritePassword = source.OverWritePassword
                'パスワード
                .Password = source.Password
                '次に移動
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                ' The synchronization switch is derived from the copied track name. For example, a
                ' Nothing or empty TrackName gives "Off", while any other name, such as "A", gives
                ' "On".
                If String.IsNullOrEmpty(.TrackName) Then
                    'トラックネームがなければ同期しない
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If

                '機能制限
                With .FunctionLimit
                    '↓Dist0.3未満
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '↓Dist0.3以上
                    'print
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'printsend
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'scan
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'copy
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    'FaxSend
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

                '総印刷枚数
                With .TotalPrint
                    ' The limit and its on/off switch are copied as a pair, with no range check.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn

                End With

                '白黒印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー原稿カラー送信許可
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Filing宛先数制限
                With .BoxNumberLimit
                    ' Both field pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' independently and as they are. No value is derived from the other pair.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter クローン
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As CTypeCounter) As CTypeCounter

            ' The source is not checked for Nothing, so callers must pass a real counter.
            ' ConvertItem only calls this for list items.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter クローン
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As CSizeCounter) As CSizeCounter

            ' As with ConvertTypeCounter, a Nothing dest gives a new object, and the source must
            ' not be Nothing.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                ' Only the size code and its count are carried over.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
