' Converts V4.0.1 user-authentication user records into V4.2.2 objects by copying fields directly
' rather than passing the work on. CreateCollection makes a new destination item for each source
' record. MoveCollection instead writes source records into slots of an existing destination
' collection chosen by their edit flag. Both go through ConvertItem. ConvertItem builds the
' settings through ConvertAuthUserSetting, copies card-authentication data, rebuilds the counter
' lists with ConvertTypeCounter and ConvertSizeCounter, and then adds twenty refer-group entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V401toV422.UserAuth


    ''' <summary>
    '''ユーザー認証ユーザー情報クラスのバージョン変換用クラス V4.111
    '''</summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' ユーザー認証ユーザー情報コレクション　コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>ユーザー認証ユーザー情報コレクション
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection) As DataObjectV422.Device.UserAuth.CUserInfoCollection

            ' Each source record is converted with a Nothing destination, so ConvertItem creates a
            ' fresh object for it. A Nothing record adds a Nothing entry, and a Nothing sourceList
            ' makes For Each throw.
            Dim destList As New DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV401.Device.UserAuth.CUserInfo

            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>ユーザー認証ユーザー情報データコレクションを移動コピーし、インデックスを反転する
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピーを開始するindex</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            ' intArray collects the indices of destination slots that may be overwritten, intCount
            ' counts them, and intEdit counts the records written so far.
            Dim intI As Integer
            Dim intArray() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intEdit As Integer = 0

            With destList
                '削除されたデータは飛ばしてコピーする
                If intStartIndex < .Count Then
                    For intI = intStartIndex To .Count - 1
                        ' Only slots flagged Deleted or Registered are taken as write targets;
                        ' slots with any other flag are left untouched.
                        Select Case .Item(intI).EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                , DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one for each target found, in ascending index
                                ' order. For example, if slots 3 and 5 qualify, intArray is {3, 5}
                                ' and intCount is 2.
                                ReDim Preserve intArray(intCount)
                                intArray(intCount) = intI
                                intCount = intCount + 1
                            Case Else
                                'コピーするデータがない場合はとばす
                        End Select
                    Next
                    If intCount > 0 Then
                        Dim source As DataObjectV401.Device.UserAuth.CUserInfo

                        ' Live source items fill the free slots in source order. Items beyond the
                        ' free slots are not written.
                        For Each source In sourceList
                            ' Records flagged Registered, Modified or Appended are written; other
                            ' records are skipped and do not use up a slot.
                            Select Case source.EditFlag
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered _
                                   , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified _
                                   , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' With 3 live records and 2 slots, the first two go to slots 3
                                    ' and 5, and the loop stops at the third.
                                    If intEdit >= intCount Then Exit For
                                    ' The slot's existing object is passed as dest, so ConvertItem
                                    ' overwrites it in place. The return value can be ignored
                                    ' because that object is already in the collection.
                                    ConvertItem(source, .Item(intArray(intEdit)))
                                    intEdit = intEdit + 1
                                Case Else
                                    'コピーするデータがない場合はとばす
                            End Select
                        Next
                    End If
                End If
            End With
            ' The value returned is intEdit, the number of records written, not a collection
            ' index.
            Return intEdit
        End Function

        ''' <summary>ユーザー認証ユーザー情報データ
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo) As DataObjectV422.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing before dest is looked at, so a supplied dest is
            ' left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            Dim intI As Integer
            Dim referGroupListNo As Integer

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.CUserInfo
            End If

            With dest
                'CAuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                'CUserAuthData
                If Not source.UserAuthData Is Nothing Then
                    '認証方式毎に格納先のクラスを切り分ける
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. For any other value, UserAuthData
                        ' keeps what dest had, and no card data is set on the new settings.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With

                End If
                'CAuthCounter()
                If Not source.AuthCounter Is Nothing Then

                    ' A fresh counter object replaces the old one. When the source has no
                    ' counters, dest's AuthCounter is left as it was.
                    .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        '認証番号のカウンタを取得する
                        intI = 0
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter list is rebuilt in source order. An empty source list gives
                        ' an empty list, but a Nothing source list throws.
                        For intI = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intI), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intI), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intI), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intI = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intI), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intI = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intI), Nothing))
                        Next

                    End With
                End If

                'ReferLevelの場合[既存データから]
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These settings objects come from the new AuthUserSetting and are not created
                    ' here, so the V4.2.2 settings type must provide them.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '新規追加
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGroup As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    'ここでアイテムを20件にする
                    referGroupListNo = 1
                    ' Do...Loop While runs the body before testing, so groups numbered "1" through
                    ' "20" are added to the list, each with only ReferGroupNo set.
                    Do
                        referGroup = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = referGroupListNo.ToString
                        .ReferGroupList.Add(referGroup)
                        referGroupListNo += 1
                    Loop While referGroupListNo <= 20
                End With

                ' The edit flag goes through GetEditFlag rather than a direct assignment, because
                ' the V4.0.1 and V4.2.2 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>ユーザー認証設定データ
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a settings object created here is also stored in the caller's
            ' variable. ConvertItem passes Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Fields are copied one for one. The sub-objects (FunctionLimit, TotalPrint, BwPrint,
            ' ColorPrint, ColorSend and BoxNumberLimit) are written into, not created, so dest
            ' must already have them. source and each of its sub-objects must be non-Nothing.
            With dest
                '認証番号
                .AuthNo = source.AuthNo
                'ユーザー種別
                .UserType = source.UserType
                '表示名
                .Address = source.Address
                'ユーザー名
                .UserName = source.UserName
                '上書きパスワード
                .OverWritePassword = source.OverWritePassword
                'パスワード
                .Password = source.Password
                'トラック種別
                .TargetTrackType = source.TargetTrackType
                'トラックID
                .TrackID = source.TrackID
                'トラック名
                .TrackName = source.TrackName
                'アイコンID
                .IconID = source.IconID

                'Treeクラス
                With .FunctionLimit
                    'PO　機能制限　クラス新設
                    'プリンタの使用を許可する/しない
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    'スキャナの使用を許可する/しない
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    'プリントSendの使用を許可する/しない
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    'コピーの使用を許可する/しない
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    'FAX送信の使用を許可する/しない
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    'Boxの使用を許可する/しない
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    'アドレス帳手入力を許可する/しない
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    'Scan to USB機能を許可する/しない(V4.2)
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                'トータル印刷制限枚数
                With .TotalPrint
                    'トータル印刷制限枚数
                    .Limit = source.TotalPrint.Limit
                    'トータル印刷制限有(１：無し　２：有り)
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロ印刷制限枚数
                With .BwPrint
                    'モノクロ印刷制限数
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    'モノクロ印刷使用制限(１：使用不可　２：使用可　３：無制限)
                    .IsPrint = source.BwPrint.IsPrint
                    'モノクロ印刷制限枚数
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷制限枚数
                With .ColorPrint
                    ' Colour print copies the same three fields as monochrome print.
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    ' Colour sending has only the one permission field to copy.
                    .IsSend = source.ColorSend.IsSend
                End With
                'Box登録数制限
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied as
                    ' they are; neither is worked out from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' The same object that dest refers to is returned.
            Return dest
        End Function

        ''' <summary>タイプカウンタ
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest gets a new counter. ConvertItem always passes Nothing, so each list
            ' entry is a new object.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If
            ' Only the counter type and its count are carried over; source must be non-Nothing.
            With dest
                'タイプ
                .CounterType = source.CounterType
                'カウント数
                .Count = source.Count
            End With
            ' The object returned is the one dest now refers to.
            Return dest

        End Function

        ''' <summary>サイズカウンタ
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            ' As with type counters, a Nothing dest is replaced with a new size counter.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' The paper size code and its count are copied as they are; source must be
            ' non-Nothing.
            With dest
                'サイズ
                .SizeCode = source.SizeCode
                'カウント数
                .Count = source.Count
            End With

            ' The object returned is the one dest now refers to.
            Return dest
        End Function

    End Class
End Namespace
