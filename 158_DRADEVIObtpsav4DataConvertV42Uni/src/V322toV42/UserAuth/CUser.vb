' Converts V322 user-authentication records into their V42 form. It either builds a fresh V42
' collection or writes converted data into selected items of an existing one. CreateCollection and
' MoveCollection both send each user through ConvertItem. ConvertItem fills the scalar settings
' through ConvertAuthUserSetting, copies the card authentication data, and rebuilds the usage
' counters through ConvertTypeCounter and ConvertSizeCounter. Only then does it fill the
' reference-licence part that ConvertAuthUserSetting leaves out. Those reference-licence fields
' are written into the AuthUserSetting object made in the first step, so the order of the steps in
' ConvertItem matters.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV42.UserAuth
	Public Class CUser
#Region "CUserInfoCollection"

        '=========================================================
        'メソッド名		：createCollection()
        'メソッド概要	：CUserInfoCollection Convert
        '					（集合用)
        'パラメータ		：sourceList	CUserInfoCollectionコレクションオブジェクト				
        'Require		：
        'サンプル		：createCollection(sorceList)
        'ownerModule	：Convert
        'written date	：2008.7.22
        'special notes	：
        '=========================================================
        Public Shared Function CreateCollection( _
            ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection) _
            As V42.Device.UserAuth.CUserInfoCollection

            ' Builds a new collection with one converted entry per source user, in source order.
            ' Each entry is a fresh object because ConvertItem is given Nothing as dest. An empty
            ' source gives an empty collection, and a Nothing entry is added as Nothing since
            ' ConvertItem returns Nothing for it.
            Dim destList As New V42.Device.UserAuth.CUserInfoCollection

            Dim userInfo As V322.Device.UserAuth.CUserInfo
            For Each userInfo In sourceList
                destList.Add(ConvertItem(userInfo, Nothing))
            Next

            Return destList
        End Function

        '=========================================================
        'メソッド名		：MoveCollection()
        'メソッド概要	：CUserInfoCollection Convert
        '					（落とし用）
        'パラメータ		：sourceList	CUserInfoCollectionコレクションオブジェクト	
        '					ByRef destList	CUserInfoCollectionコレクションオブジェクト			
        '					intStartIndex	データ落とし開始インデックス			
        'Require		：
        'サンプル		：count = moveCollection( sourceList,destList ,0 )
        'ownerModule	：Convert
        'written date	：2008.7.22
        'special notes	：
        '=========================================================
        Public Shared Function MoveCollection( _
            ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As V42.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) _
            As Integer

            ' Pairs source and destination items by position among edited ones: the k-th Appended
            ' or Modified source user is written into the k-th Appended or Modified destination
            ' item at or after intStartIndex. For example, take five destination items,
            ' intStartIndex 2, and flags Modified, some other flag, Appended at indexes 2 to 4.
            ' The recorded indexes are 2 and 4. Source users flagged Appended, other, Modified,
            ' Modified then go to items 2 and 4, the last one is skipped, and 2 is returned.
            Dim i As Integer
            Dim intCorrespondIndex() As Integer
            Dim intCorrespondCount As Integer = 0

            ' Counts converted users and also serves as the position in intCorrespondIndex of the
            ' next destination item to fill. It is the return value, so it can be lower than
            ' intCorrespondCount when the source has fewer edited users.
            Dim intConvCount As Integer = 0
            With destList
                ' Nothing is scanned or converted unless intStartIndex is below .Count.
                ' Otherwise the function returns 0 and destList is left unchanged.
                If (intStartIndex < .Count) Then
                    '========================
                    '〔Insert,Update対象の対応関係を調べる
                    '========================
                    For i = intStartIndex To .Count - 1
                        '新規/変更の場合は対応関係を調べます
                        Select Case .Item(i).EditFlag
                            Case V42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                V42.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the index array by one slot per match while keeping
                                ' earlier entries. With no match the array is never allocated,
                                ' which is why the conversion pass is guarded by
                                ' intCorrespondCount > 0.
                                ReDim Preserve intCorrespondIndex(intCorrespondCount)
                                intCorrespondIndex(intCorrespondCount) = i
                                intCorrespondCount += 1
                        End Select
                    Next

                    '========================
                    '〔Insert,Update対象が存在すればデータ変換を行う
                    '========================
                    Dim userInfo As V322.Device.UserAuth.CUserInfo
                    If (intCorrespondCount > 0) Then
                        '一覧ＩＦに対して変換を行います
                        For Each userInfo In sourceList
                            '変更,追加,座標変更のみを対象とする
                            Select Case userInfo.EditFlag
                                Case V322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    V322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    V322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '変換したデータをコレクションに戻します
                                    If intConvCount >= intCorrespondCount Then Exit For
                                    ' The return value is not needed because ConvertItem writes
                                    ' straight into the existing destination item it is handed.
                                    ' That item keeps its place in destList, but its
                                    ' AuthUserSetting and AuthCounter are replaced by new objects
                                    ' when the source user has them.
                                    ConvertItem(userInfo, .Item(intCorrespondIndex(intConvCount)))

                                    intConvCount += 1
                            End Select
                        Next

                    End If
                End If
            End With

            Return intConvCount
        End Function
#End Region

#Region "CUserInfo"
        '=========================================================
        '機能：Convert文を判定して実行する
        '引数：source	変換元オブジェクト
        '		 dest	変換先オブジェクト
        '戻値：変換先オブジェクト 
        '=========================================================
        Public Shared Function ConvertItem( _
            ByVal source As V322.Device.UserAuth.CUserInfo, _
            ByVal dest As V42.Device.UserAuth.CUserInfo) _
            As V42.Device.UserAuth.CUserInfo

            ' A missing source gives Nothing rather than an empty user, and in that case a dest
            ' passed in is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Callers pass Nothing to get a new object, or an existing item to update in place;
            ' either way the same object is returned.
            If dest Is Nothing Then
                dest = New V42.Device.UserAuth.CUserInfo
            End If

            With dest

                If Not source.AuthUserSetting Is Nothing Then
                    ' ConvertAuthUserSetting gets Nothing, so a new settings object replaces any
                    ' that dest already held rather than being merged into it.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' When the source auth method is the string "BiometricAuth", none of these
                        ' fields are copied, including the card authentication data, so dest keeps
                        ' whatever it already had there. The values go into dest's existing
                        ' UserAuthData object, which this method does not create.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    Dim intCounter As Integer

                    ' The counter object and each of its five lists are built anew, so counts
                    ' already in dest are discarded rather than added to. Each list keeps the
                    ' source order, and an empty source list gives an empty one.
                    .AuthCounter = New V42.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intCounter = 0
                        ' TotalCounterList
                        .TotalCounterList = New V42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        ' CopyCounterList
                        .CopyCounterList = New V42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        ' PrintCounterList
                        .PrintCounterList = New V42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New V42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New V42.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next

                    End With
                End If
                '# 2007.10.09 SDK error upd start
                '参照ライセンスレベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reference-licence level is filled here, after the AuthUserSetting step,
                    ' because ConvertAuthUserSetting does not touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照ライセンスリスト
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim i As Integer
					Dim userReferLicenceGroup As V42.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Adds twenty new groups numbered "1" through "20" on every call, with only
					' ReferGroupNo set and nothing taken from the source groups. On an existing
					' dest they are appended after any groups already in the list.
					For i = 1 To 20
						userReferLicenceGroup = New V42.Device.UserAuth.Parameter.CUserReferLicenceGroup
						userReferLicenceGroup.ReferGroupNo = i.ToString
						.ReferGroupList.Add(userReferLicenceGroup)
					Next
				End With
                '# 2007.10.09 SDK error upd end
                .EditFlag = UnityToUnity.V322toV42.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function
#End Region

#Region "チェック項目"
        '=========================================================
        '機能：チェック項目
        '引数：source	変換元オブジェクト
        '					DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting オブジェクト
        '						を設定します。
        '		 dest	変換先オブジェクト
        '戻値：変換先オブジェクト 
        '=========================================================
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As V42.Device.UserAuth.Parameter.CAuthUserSetting) _
            As V42.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a Nothing passed in a variable is replaced by the new object
            ' in the caller too. source must not be Nothing, as its members are read without a
            ' check.
            If dest Is Nothing Then
                dest = New V42.Device.UserAuth.Parameter.CAuthUserSetting
            End If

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

                '機能制限
                With .FunctionLimit
                    ' Nested settings are copied field by field into the sub-objects dest already
                    ' holds, so dest keeps its own FunctionLimit, TotalPrint and other instances
                    ' instead of sharing the source ones.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                '累積プリント枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BW 累積プリント枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー 累積プリント枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信設定
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックスＮｏ
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' ----- 参照ライセンスは、別の箇所で設定

            End With

            Return dest

        End Function

        '=========================================================
        '機能：Convert文を判定して実行する
        '引数：source	変換元オブジェクト
        '		 dest	変換先オブジェクト
        '戻値：変換先オブジェクト 
        '=========================================================
        Public Shared Function ConvertTypeCounter( _
            ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As V42.Device.UserAuth.Parameter.CTypeCounter) _
            As V42.Device.UserAuth.Parameter.CTypeCounter

            ' Copies only the counter type and its count. As in the other helpers, a Nothing dest
            ' is replaced by a new object, which the ByRef argument also hands back.
            If dest Is Nothing Then
                dest = New V42.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '=========================================================
        '機能：Convert文を判定して実行する
        '引数：source	変換元オブジェクト
        '		 dest	変換先オブジェクト
        '戻値：変換先オブジェクト 
        '=========================================================
        Public Shared Function ConvertSizeCounter( _
            ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As V42.Device.UserAuth.Parameter.CSizeCounter) _
            As V42.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter, with SizeCode in place of CounterType.
            If dest Is Nothing Then
                dest = New V42.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
