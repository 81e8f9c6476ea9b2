Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Common

Namespace V31toV32.UserAuth
    ''' <summary>
    ''' Converts user-authentication data from the V31 model to the V32 model. Every method is
    ''' shared and the class keeps no state.
    ''' </summary>
    Public Class CUser

#Region "ユーザ情報"

#Region "静的メソッド"
        ''' <summary>
        ''' データコレクションオブジェクトの作成を行います。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection) As DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' Every source item is converted into a new V32 item. An empty source list gives an
            ' empty collection.
            Dim destList As New DataObjectV32.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, so that Nothing is added
                ' to the list as it is.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' データコレクションオブジェクトの移送を行います。
        ''' </summary>
        ''' <param name="sourceList">元データコレクション</param>
        ''' <param name="destList">先データコレクション</param>
        ''' <param name="intStartIndex">先データコレクション検索開始Index</param>
        ''' <returns>有効データ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' idx walks the destination list, and idxCount counts the source items already
            ' written.
            Dim idx As Integer
            Dim idxCount As Integer = 0

            ' destIndex stays Nothing until the first writable slot is found.
            Dim destIndex() As Integer = Nothing
            Dim validCount As Integer = 0

            With destList

                ' When intStartIndex is past the last index, nothing is scanned and 0 is
                ' returned. For example, with Count 5 and a start of 5, no item is moved.
                If intStartIndex < .Count Then

                    '検索開始インデックス以降の有効行を検索
                    For idx = intStartIndex To .Count - 1
                        ' Only destination rows flagged as additional or update are collected, as
                        ' slots that may be overwritten.
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each slot found, and ReDim
                                ' Preserve keeps the indices already collected.
                                ReDim Preserve destIndex(validCount)
                                destIndex(validCount) = idx
                                validCount += 1
                        End Select
                    Next

                    '有効データがある場合
                    If validCount > 0 Then

                        '有効データを設定
                        For Each sourceItem As DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                            ' Source rows flagged as nochange, delete or additional_immidiate are
                            ' written in source order. The n-th such row goes into the n-th
                            ' collected slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' The existing destination object is passed in, so it is
                                    ' updated in place rather than replaced in the list.
                                    If idxCount >= validCount Then Exit For
                                    ConvertItem(sourceItem, .Item(destIndex(idxCount)))
                                    idxCount += 1
                            End Select
                        Next

                    End If

                End If

            End With
            ' Returns the number of source rows written, not the number of slots found.
            Return idxCount
        End Function

        ''' <summary>
        ''' ユーザデータクラスの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo) As DataObjectV32.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing, and dest is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                ' A new V32 item is made only when the caller passes none. The caller's variable
                ' is not changed, so the return value must be used.
                dest = New DataObjectV32.Device.UserAuth.CUserInfo
            End If
            Dim i As Integer
            Dim intCounter As Integer

            'ユーザ情報
            With dest

                'ユーザ設定
                If Not source.AuthUserSetting Is Nothing Then
                    ' A fresh setting object is built each time, replacing any setting already on
                    ' dest.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                'カウンタ情報
                If Not source.AuthCounter Is Nothing Then

                    ' The counter object is always replaced. Its lists are rebuilt from the source
                    ' alone, so counts held on dest before the call are discarded.
                    .AuthCounter = New DataObjectV32.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        '認証No
                        .AuthNo = source.AuthCounter.AuthNo

                        'ユーザ種別
                        .UserType = source.AuthCounter.UserType

                        'トータルカウンタ
                        intCounter = 0
                        ' Each counter list keeps the source order and length.
                        .TotalCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        'スキャン/Faxカウンタ
                        .ScanFaxCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        'サイズ別カウンタ
                        .TotalSizeCounterList = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection

                        For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next
                    End With

                End If

                ' ユーザー毎の個人設定 - ライセンス参照設定を設定値のみ変換
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level flag and level value are copied. The source's group list is
                    ' not carried over.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' ユーザー毎の個人設定 - ライセンス参照(ライセンスグループ)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' ReferGroupNo is stored as text, so the entries read "1" through "20" in that
                    ' order.
                    For i = 1 To 20 ' <---- 個人用設定はライセンスグループが20項目と固定
                        Dim _CUserReferLicenceGroup As New DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        _CUserReferLicenceGroup.ReferGroupNo = i.ToString
                        '' このタイミングでは、ライセンスグループ自体の参照許可/禁止は判別できない
                        '' すべて、参照範囲は禁止　と看做してデータを追加する
                        .ReferGroupList.Add(_CUserReferLicenceGroup)
                    Next
                End With

                '編集状態
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'カウントクリア実行フラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies V31 user settings into V32 field by field. objV31AuthUserSetting must not be
        ''' Nothing because it is read without a check. A V32 object is created when none is given,
        ''' and because the parameter is ByRef, the caller's variable receives it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal objV31AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef objV32AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            If objV32AuthUserSetting Is Nothing Then
                objV32AuthUserSetting = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            ' The nested limit objects on the V32 setting are written into, not replaced.
            With objV32AuthUserSetting
                '認証No
                .AuthNo = objV31AuthUserSetting.AuthNo
                'ユーザ種別
                .UserType = objV31AuthUserSetting.UserType

                'ユーザアドレス
                .Address = objV31AuthUserSetting.Address

                'ユーザ名
                .UserName = objV31AuthUserSetting.UserName

                '上書き可能なパスワード
                .OverWritePassword = objV31AuthUserSetting.OverWritePassword

                'パスワード
                .Password = objV31AuthUserSetting.Password

                'カード情報
                .TargetTrackType = objV31AuthUserSetting.TargetTrackType

                'ID
                .TrackID = objV31AuthUserSetting.TrackID

                '指定文字列
                .TrackName = objV31AuthUserSetting.TrackName

                'ファンクション制限
                With .FunctionLimit
                    '印刷使用の許可/禁止
                    .IsEnablePrint = objV31AuthUserSetting.FunctionLimit.IsEnablePrint

                    'スキャン使用の許可/禁止
                    .IsEnableScan = objV31AuthUserSetting.FunctionLimit.IsEnableScan

                    '印刷スキャン使用の許可/禁止
                    .IsEnablePrintSend = objV31AuthUserSetting.FunctionLimit.IsEnablePrintSend

                    'コピー使用の許可/禁止
                    .IsEnableCopy = objV31AuthUserSetting.FunctionLimit.IsEnableCopy

                    'Fax使用の許可/禁止
                    .IsEnableFaxSend = objV31AuthUserSetting.FunctionLimit.IsEnableFaxSend

                    '文書管理使用の許可/禁止
                    .IsEnableBox = objV31AuthUserSetting.FunctionLimit.IsEnableBox
                End With

                'プリント合計枚数
                With .TotalPrint
                    ' The limit value and its on/off flag are copied independently. A limit is
                    ' kept even when the flag is off.
                    .Limit = objV31AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV31AuthUserSetting.TotalPrint.IsLimitOn
                End With

                '白黒印刷
                With .BwPrint
                    .IsLimitOn = objV31AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV31AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV31AuthUserSetting.BwPrint.Limit
                End With

                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = objV31AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV31AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV31AuthUserSetting.ColorPrint.Limit
                End With

                'Color送信許可
                With .ColorSend
                    .IsSend = objV31AuthUserSetting.ColorSend.IsSend
                End With

                '文書管理BOX制限
                With .BoxNumberLimit
                    .IsLimitOn = objV31AuthUserSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV31AuthUserSetting.BoxNumberLimit.Limit
                    ' LimitOn and LimitValue are separate members from IsLimitOn and Limit. Both
                    ' pairs are copied as they are.
                    .LimitOn = objV31AuthUserSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV31AuthUserSetting.BoxNumberLimit.LimitValue
                End With

            End With
            Return objV32AuthUserSetting
        End Function

        ''' <summary>
        ''' Copies the counter type and count unchanged. A V32 counter is created when none is
        ''' given, and the ByRef parameter hands it back to the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal objV31UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef objV32UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            If objV32UserTypeCounter Is Nothing Then
                objV32UserTypeCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            End If

            With objV32UserTypeCounter

                'カウント対象
                .CounterType = objV31UserTypeCounter.CounterType

                'カウント値
                .Count = objV31UserTypeCounter.Count
            End With

            Return objV32UserTypeCounter
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged. A V32 counter is created when none is given,
        ''' and the ByRef parameter hands it back to the caller.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal objV31UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef objV32UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            If objV32UserSizeCounter Is Nothing Then
                objV32UserSizeCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            End If

            With objV32UserSizeCounter

                'Size
                .SizeCode = objV31UserSizeCounter.SizeCode

                'カウント値
                .Count = objV31UserSizeCounter.Count

            End With

            Return objV32UserSizeCounter
        End Function

#End Region

#End Region

    End Class
End Namespace
