' Converts user-authentication user records from V23 data objects to V30 ones, with the same
' method layout as the track conversion. CreateCollection turns every V23 user into a new V30
' record. MoveCollection overwrites edited V30 entries from a start index onward with edited V23
' users, in order. ConvertItem is the per-user step: it updates the authentication setting in
' place through ConvertAuthUserSetting, rebuilds the counter block with ConvertTypeCounter and
' ConvertSizeCounter, and fills an empty refer-group list with twenty default groups. The methods
' are Shared and share no state.
Imports v3UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v2UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v3Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports v2Common = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports common = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Contains only Shared functions, and every conversion works solely on the objects passed in.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' データコレクション生成メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元のV23 データオブジェクト</param>
        ''' <returns>変換先のV30 データオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2UserAuth.CUserInfoCollection) As v3UserAuth.CUserInfoCollection

            Dim userList As New v3UserAuth.CUserInfoCollection
            For Each User As v2UserAuth.CUserInfo In sourceList
                ' A Nothing source user makes ConvertItem return Nothing, which is then passed to
                ' Add. Every other user yields a new V30 record in source order.
                userList.Add(ConvertItem(User, Nothing))
            Next

            Return userList
        End Function

        ''' <summary>
        ''' データコレクション上書きメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns>編集フラグが設定されていないデータ数（処理件数）</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2UserAuth.CUserInfoCollection, _
                ByRef destList As v3UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destination indices of Appended or Modified entries at or after
            ' intStartIndex. It stays Nothing if none is found, and the count check before the
            ' second loop guards that case.
            Dim intEditFlaggedSettingIndicies() As Integer = Nothing
            Dim intEdditFlaggedSettingIndex As Integer = 0
            ' Counts the users written so far, and it is returned as the number of overwritten
            ' entries.
            Dim intListIndex As Integer = 0
            With destList
                ' Nothing is overwritten and 0 is returned unless intStartIndex is at most Count -
                ' 1, so a start past the last index skips the whole body.
                If intStartIndex <= .Count - 1 Then
                    'IndexがV30のCountNo以下である場合

                    For i = intStartIndex To .Count - 1
                        ' Example: with three destination entries flagged Appended, Modified and
                        ' none, and intStartIndex 1, only index 1 becomes a slot. Index 0 lies
                        ' before the start, and index 2 has no edit flag.
                        Select Case .Item(i).EditFlag
                            Case v3Common.CEnumDefine.EEditFlag.Appended, v3Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        '編集フラグが設定されているもの=更新対象がある場合
                        'index情報として追加します。
                        ReDim Preserve intEditFlaggedSettingIndicies(intEdditFlaggedSettingIndex)    '領域の確保と領域サイズのリサイズ
                        intEditFlaggedSettingIndicies(intEdditFlaggedSettingIndex) = i  '要素追加
                        intEdditFlaggedSettingIndex += 1
                    Next i

                    If intEdditFlaggedSettingIndex > 0 Then
                        For Each user As v2UserAuth.CUserInfo In sourceList
                            Select Case user.EditFlag
                                ' A DELETE entry also takes a slot. The n-th flagged source user
                                ' overwrites the n-th slot, and flagged users beyond the slots
                                ' are not moved.
                                Case v2Common.CEnumDefine.EEditFlag.Appended, v2Common.CEnumDefine.EEditFlag.Modified, v2Common.CEnumDefine.EEditFlag.Deleted
                                    ' Continuing the example, with source users flagged Deleted
                                    ' then Modified, the Deleted user overwrites index 1 and the
                                    ' Modified user ends the loop, so 1 is returned.
                                    If intListIndex >= intEdditFlaggedSettingIndex Then Exit For
                                    ' The destination user object is changed in place, so the
                                    ' returned reference is not kept. Its EditFlag becomes the
                                    ' mapped flag of the source user.
                                    ConvertItem(user, .Item(intEditFlaggedSettingIndicies(intListIndex)))
                                    intListIndex += 1
                            End Select
                        Next
                    End If

                End If

            End With
            ' Returns the number of overwritten destination entries, which is 0 when no slot or no
            ' flagged source user exists.
            Return intListIndex
        End Function

        ''' <summary>
        ''' データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のV23 データオブジェクト</param>
        ''' <param name="dest">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertItem(ByVal source As v2UserAuth.CUserInfo, ByVal dest As v3UserAuth.CUserInfo) As v3UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If


            ' With no dest a new V30 user is built; otherwise the given one is updated in place
            ' and returned.
            If dest Is Nothing Then
                dest = New v3UserAuth.CUserInfo()
            End If


            With dest

                ' Unlike the track conversion, the AuthUserSetting that dest already holds is
                ' passed in and updated rather than replaced. A new one is created only when it is
                ' Nothing, and the result is assigned back. A Nothing source setting leaves dest's
                ' setting as it was.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, .AuthUserSetting)
                End If

                'V23にはCAuthCounterは必ず存在するが、オリジナルデータの状態でNULL
                '（非参照状態）だったデータでも空インスタンスを生成してしまっているので
                'NULCHECKを行う
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from new objects every time, so old counter
                    ' lists on dest are dropped, not merged. Without a source counter, dest keeps
                    ' its own.
                    .AuthCounter = New v3UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intNo As Integer = 0
                        'トータルカウント
                        .TotalCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is copied in index order, and an empty source list yields an
                        ' empty V30 list.
                        For intNo = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intNo), Nothing))
                        Next
                        'コピーカウント
                        .CopyCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intNo), Nothing))
                        Next
                        'プリントカウント
                        .PrintCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intNo), Nothing))
                        Next
                        'スキャンファックスカウント
                        .ScanFaxCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intNo), Nothing))
                        Next
                        'サイズトータルカウント
                        .TotalSizeCounterList = New v3UserAuth.Parameter.CSizeCounterCollection()
                        For intNo = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intNo), Nothing))
                        Next
                    End With
                End If

                ' Reads the setting on dest, so this step runs whether or not the source had an
                ' AuthUserSetting. It relies on dest holding one with a ReferLicence and a
                ' ReferGroupSetting. The variable refers to that same object, so the groups added
                ' below change dest.
                Dim v23UserReferGroupSetting As v3UserAuth.Parameter.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Groups are added only when the list is empty, so a dest that already has groups,
                ' such as one overwritten by MoveCollection, is not filled again.
                If v23UserReferGroupSetting.ReferGroupList.Count = 0 Then
                    Dim intOrderNo As Integer = 1
                    Dim oV30UserReferLicenceGroup As v3UserAuth.Parameter.CUserReferLicenceGroup
                    ' The Do…Loop While runs with intOrderNo from 1 to 20, adding 20 groups whose
                    ' ReferGroupNo values are the strings "1" through "20". No other field is set
                    ' on them.
                    Do
                        oV30UserReferLicenceGroup = New v3UserAuth.Parameter.CUserReferLicenceGroup()
                        oV30UserReferLicenceGroup.ReferGroupNo = intOrderNo.ToString
                        v23UserReferGroupSetting.ReferGroupList.Add(oV30UserReferLicenceGroup)
                        intOrderNo = intOrderNo + 1
                    Loop While intOrderNo <= 20
                End If

                ' The edit flag is mapped between the separate V23 and V30 enumerations, while the
                ' counter-clear flag below is copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' 認証ユーザー設定データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="objV20AuthUserSetting">変換元のV23 データオブジェクト</param>
        ''' <param name="objV23AuthUserSetting">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal objV20AuthUserSetting As v2UserAuth.Parameter.CAuthUserSetting, _
                      ByRef objV23AuthUserSetting As v3UserAuth.Parameter.CAuthUserSetting) As v3UserAuth.Parameter.CAuthUserSetting
            ' A Nothing argument is replaced by a new object, which is returned; ConvertItem
            ' assigns that return value to AuthUserSetting.
            If objV23AuthUserSetting Is Nothing Then
                objV23AuthUserSetting = New v3UserAuth.Parameter.CAuthUserSetting()
            End If

            With objV23AuthUserSetting
                ' The key fields, user identity, password fields and track assignment are copied
                ' as plain values, with no checks or conversion.
                .AuthNo = objV20AuthUserSetting.AuthNo                          '必須項目（キー）
                .UserType = objV20AuthUserSetting.UserType                      '必須項目（キー）
                .Address = objV20AuthUserSetting.Address
                .UserName = objV20AuthUserSetting.UserName
                .OverWritePassword = objV20AuthUserSetting.OverWritePassword
                .Password = objV20AuthUserSetting.Password

                .TargetTrackType = objV20AuthUserSetting.TargetTrackType
                .TrackID = objV20AuthUserSetting.TrackID
                .TrackName = objV20AuthUserSetting.TrackName

                ' FunctionLimit and the limit blocks below are written into, not created, so the
                ' target must already hold these sub-objects and the source must hold the matching
                ' ones.
                With .FunctionLimit
                    .IsEnablePrint = objV20AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV20AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV20AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV20AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV20AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV20AuthUserSetting.FunctionLimit.IsEnableBox
                End With
                ' トータルプリント制限情報
                With .TotalPrint
                    .Limit = objV20AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV20AuthUserSetting.TotalPrint.IsLimitOn
                End With
                ' モノクロプリント制限情報
                With .BwPrint
                    .IsLimitOn = objV20AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV20AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV20AuthUserSetting.BwPrint.Limit
                End With
                ' カラープリント制限情報
                With .ColorPrint
                    .IsLimitOn = objV20AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV20AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV20AuthUserSetting.ColorPrint.Limit
                End With
                'カラー送信制限情報
                With .ColorSend
                    .IsSend = objV20AuthUserSetting.ColorSend.IsSend
                End With
            End With

            Return objV23AuthUserSetting
        End Function

        ''' <summary>
        ''' ユーザータイプカウント単体の変換を行います
        ''' </summary>
        ''' <param name="objV20UserTypeCounter">変換元のV23 データオブジェクト</param>
        ''' <param name="objV23UserTypeCounter">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertTypeCounter(ByVal objV20UserTypeCounter As v2UserAuth.Parameter.CTypeCounter, _
                      ByRef objV23UserTypeCounter As v3UserAuth.Parameter.CTypeCounter) As v3UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes Nothing here, so each counter entry becomes a new V30
            ' object carrying CounterType and Count.
            If objV23UserTypeCounter Is Nothing Then
                objV23UserTypeCounter = New v3UserAuth.Parameter.CTypeCounter()
            End If
            With objV23UserTypeCounter
                .CounterType = objV20UserTypeCounter.CounterType
                .Count = objV20UserTypeCounter.Count
            End With

            Return objV23UserTypeCounter
        End Function

        ''' <summary>
        ''' ユーザーサイズカウント単体の変換を行います
        ''' </summary>
        ''' <param name="objV20UserSizeCounter">変換元のV23 データオブジェクト</param>
        ''' <param name="objV23UserSizeCounter">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertSizeCounter(ByVal objV20UserSizeCounter As v2UserAuth.Parameter.CSizeCounter, _
                      ByRef objV23UserSizeCounter As v3UserAuth.Parameter.CSizeCounter) As v3UserAuth.Parameter.CSizeCounter
            ' Builds or fills a V30 size counter with SizeCode and Count. ConvertItem passes
            ' Nothing, so a new one is made for each entry.
            If objV23UserSizeCounter Is Nothing Then
                objV23UserSizeCounter = New v3UserAuth.Parameter.CSizeCounter()
            End If

            With objV23UserSizeCounter
                .SizeCode = objV20UserSizeCounter.SizeCode
                .Count = objV20UserSizeCounter.Count
            End With

            Return objV23UserSizeCounter
        End Function

    End Class
End Namespace
