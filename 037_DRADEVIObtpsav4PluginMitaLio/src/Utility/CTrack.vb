' Validates, counts, imports and pastes track records held in a UserAuth.CTrackInfoCollection, and
' builds the list columns that show them. Validator runs three checks in a fixed order (limits,
' password strength, duplicate name or password) and records a failure on the row's EditFlag and
' on the shared Define.Validater.ErrorItem_TRACK_SETTING. ImportDataValidator and AllValidator run
' it over whole collections, passing each row's position so IsDuplicate can skip the row itself.
' InitLimitValue runs before validation and pasting so that switched-off limits hold "0".
' DataCount, GetMaxCount and GetEmptyCount derive capacity from the device's auth settings, and
' the two AuthTrack overloads append converted or reused rows flagged Appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Namespace Utility

    ''' <summary>
    ''' Holds only Shared members and constants, so callers pass every collection and setting in,
    ''' and the only state kept between calls sits in the objects passed and in Define.Validater.
    ''' </summary>
    Public Class CTrack

        '****************************
        ''List Subitem index
        '****************************
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_PRINT_ENABLED As Integer = 2
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 3
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 4
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 5
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 6
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 7
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 8
        ''' <summary>
        ''' The constants tag each column built in CreateListColumns. Display order is set by the
        ''' order of the Add calls there, not by these numbers, which is why the password column (9)
        ''' can appear before the name column (1).
        ''' </summary>
        Public Const SUBITEM_PASSWORD As Integer = 9
        Public Const SUBITEM_BOX_LIMIT_MANAGE = 10

        ' **************************************************************************************************
        ' * Function & Sub Procedure
        ' **************************************************************************************************

        '*************
        ''Public Area
        '*************
        Public Shared Function Validator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByRef objTrackInfo As UserAuth.CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackCollection As UserAuth.CTrackInfoCollection, ByRef strErrorResource As String) As Boolean
            ' Cleared first so a caller that reuses the same string after a passing row is not
            ' left holding an earlier row's error key.
            strErrorResource = ""

            '***********
            ''Check[Limit]
            '***********
            If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
                ' On a limit failure the error key comes from Define.Validater's own ErrorStatus
                ' and ErrorFormatPatternValue, filled by the Execute call just made, so the two
                ' must be read before any other Execute call.
                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            '*********************************
            ''Check[Security(Password Agreement)]
            '*********************************
            If Not SecurityValidator(objTrackInfo, objSecurity) Then
                ' Unlike the limit check, the password check sets ErrorItem_TRACK_SETTING itself,
                ' so the caller can tell which setting field to mark.
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            '***********
            ''Check[Duplicate]
            '***********
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                ' Duplicates get OnErrorDuplicate, not OnError, so they stay distinguishable
                ' from limit and password failures.
                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' The track type decides which field duplicates are judged on, and therefore which
                ' field and resource key are reported. This must match the strTrackType that
                ' IsDuplicate was given just above.
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If
                Return False
            End If

            ' Only a full pass reaches here, and then EditFlag is left as the caller set it.
            ' Callers such as AllValidator assign the final Registered, Modified or Appended flag
            ' themselves.
            Return True
        End Function

        ''' <summary>
        ''' Checks only rows flagged Appended, the rows brought in by an import. Each Validator
        ''' result is dropped because the outcome is kept on the row's EditFlag, which IsError and
        ''' DataCount later count.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objTrackCollection As UserAuth.CTrackInfoCollection)
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0

            ' intIndex counts every row, including ones that are skipped, so it always equals the
            ' row's position in objTrackCollection. IsDuplicate relies on that to leave the row
            ' out of its own comparison.
            For Each objTrackInfo As UserAuth.CTrackInfo In objTrackCollection
                With objTrackInfo
                    If .EditFlag = Common.CEnumDefine.EEditFlag.Appended Then
                        ' objTrackInfoを編集している
                        ' Limit値に初期値を格納
                        If objTrackInfo IsNot Nothing Then
                            With objTrackInfo
                                ' Limits whose switch is off are forced to "0" before validation,
                                ' so a stale number left behind a disabled limit is not checked
                                ' against the limit rules.
                                InitLimitValue(.TrackSetting)
                            End With
                        End If
                        ' strErrorResource is overwritten by each call and never read here, so
                        ' only the last row's key would survive.
                        Validator(objAuthSetting, objSecurity, objTrackInfo, intIndex, objTrackCollection, strErrorResource)
                    End If
                End With
                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Re-validates the whole edited collection and then sets each passing row's EditFlag by
        ''' comparing it with objOriginalTrackCollection, the collection as it was before editing.
        ''' Rows must stay at the same positions as in the original for this comparison to pair the
        ''' right rows.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthSetting As UserAuth.CAuthSetting, ByVal objSecurity As AdminSetting.Permanent.CSecurity, ByVal objTrackCollection As UserAuth.CTrackInfoCollection, ByVal objOriginalTrackCollection As UserAuth.CTrackInfoCollection)
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0

            ' intIndex and intNo rise together on every path, including the deleted-row branch, so
            ' both always hold the current position.
            With objTrackCollection
                For intNo As Integer = 0 To .Count - 1
                    If .Item(intNo) IsNot Nothing Then
                        With .Item(intNo)
                            ' Every non-Nothing row has its limits reset, deleted rows included,
                            ' so the Equals comparison below sees disabled limits as "0" in the
                            ' edited rows.
                            InitLimitValue(.TrackSetting)
                        End With
                    End If

                    ' Deleted rows are neither validated nor reflagged, so they keep DELETED.
                    ' IsDuplicate also ignores them when checking other rows.
                    If .Item(intNo).EditFlag = Common.CEnumDefine.EEditFlag.DELETED Then
                        intIndex += 1
                        Continue For
                    Else
                        ' Passing the collection and the row's own position lets IsDuplicate
                        ' compare the row against every other live row but not itself.
                        If Validator(objAuthSetting, objSecurity, .Item(intNo), intIndex, objTrackCollection, strErrorResource) Then
                            ' コレクションの数がオラジナルよりも多ければ、新規で追加されたもの
                            If intIndex > objOriginalTrackCollection.Count - 1 Then
                                ' A position beyond the original's last index can only hold a row
                                ' added during editing. For example, with 3 original rows,
                                ' positions 3 and up become Appended.
                                .Item(intNo).EditFlag = Common.CEnumDefine.EEditFlag.Appended
                            ' Only rows that passed Validator reach this point. A row equal to the
                            ' original at the same position is Registered, and any other row is
                            ' Modified. Rows that failed keep the error flag Validator set.
                            ElseIf .Item(intNo).Equals(objOriginalTrackCollection(intIndex)) Then
                                .Item(intNo).EditFlag = Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(intNo).EditFlag = Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                    intIndex += 1
                Next
            End With
        End Sub

        ''' <summary>
        ''' Returns True as soon as another non-deleted row in objTrackDataCollection has the same
        ''' password (when strTrackType is "Password") or the same name (any other type). Passing -1
        ''' as intListIndex compares against every row, which is how a row not yet in the collection
        ''' is checked.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As UserAuth.CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackDataCollection As UserAuth.CTrackInfoCollection, ByVal strTrackType As String) As Boolean

            Dim blnIsDuplicate As Boolean = False

            Dim intCount As Integer
            With objTrackDataCollection
                For intCount = 0 To .Count - 1
                    With .Item(intCount)
                        ' The row at intListIndex is skipped so a row is never reported as a
                        ' duplicate of itself. Deleted rows are skipped so a removed entry does
                        ' not block reusing its name or password.
                        If intCount <> intListIndex AndAlso Not objTrackDataCollection(intCount).IsDeleted Then
                            If strTrackType = "Password" Then
                                ' The other row's value must be non-empty. Two rows with an empty
                                ' password are therefore never duplicates, but a filled password
                                ' matching another row's is. The same rule holds for names below.
                                If Not .TrackSetting.TrackPassword = "" AndAlso .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                    blnIsDuplicate = True
                                    Exit For
                                End If
                            Else
                                If Not .TrackSetting.TrackName = "" AndAlso .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                    blnIsDuplicate = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            Return blnIsDuplicate
        End Function
        '* Function          Public DataCount()
        '* Category          Public
        '* Subject           objAuthentication から、Max , Entry , Empty , Error カウントを取得する
        '* Parameters        ByVal objAuthentication, ByRef intMaxCount, ByRef intEntryCount, ByRef intEmptyCount, ByRef intErrorCount
        '* Return            なし
        Public Shared Sub DataCount(ByVal objAuthentication As Device.CAuthentication, ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            ' The three counters are reset before counting because they are ByRef and may arrive
            ' holding a caller's earlier values.
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objTrack As UserAuth.CTrackInfo In objAuthentication.TrackCollection
                With objTrack
                    ' A row can add to both counters, because IsEntry and IsError are tested
                    ' separately rather than as alternatives.
                    If .IsEntry() Then intEntryCount += 1
                    If .IsError() Then intErrorCount += 1
                End With
            Next
            ' Empty slots are what is left of capacity after entries and errors. For example, max
            ' 100 with 40 entries and 2 errors gives 58 empty.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
            Return
        End Sub
        ' **************************************************************************************************
        ' *  Function         Public GetMaxCount
        ' *  Content          最大登録件数を求める
        ' *  Argument         Device.CAuthentication 
        ' *  Return           Integer 最大登録件数
        ' **************************************************************************************************
        Public Shared Function GetMaxCount(ByVal objAuthentication As Device.CAuthentication) As Integer

            ' Capacity depends on which of authentication and track management are switched on.
            ' The four branches cover both off, only tracks on, only authentication on, and both
            ' on.
            Dim intMaxCount As Integer = 0

            With objAuthentication.AuthSetting
                '// 認証・部門管理 「なし」
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    ' ユーザー登録数　部門登録数のいずれがゼロのため
                    intMaxCount = 0

                    '// ユーザー認証 「なし」
                ElseIf .AuthMode.AuthType = "None" Then
                    ' With user authentication off, all of the device's MaxEntry slots are
                    ' available to tracks.
                    intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)

                    '// 部門管理「なし」
                ElseIf .TrackMode.TrackType = "None" Then
                    ' With track management off, no track can be registered, so capacity is 0
                    ' whatever the device allows.
                    intMaxCount = 0

                Else
                    ' （機器情報．部門最大登録数）－（機器情報．部門割当数）
                    Dim intAssignedAuthUserCount As Integer = CInt(.AuthMode.AssignedAuthUser)
                    Dim intMaxEntry As Integer = CInt(objAuthentication.AuthCapability.MaxEntry)
                    ' With both on, slots already assigned to authenticated users are subtracted.
                    ' For example, MaxEntry 1000 with 200 assigned gives 800.
                    intMaxCount = intMaxEntry - intAssignedAuthUserCount
                End If
            End With

            Return intMaxCount

        End Function

        ''' <summary>
        ''' 内容が変更されているかどうかを返す
        ''' </summary>
        ''' <param name="objTrackCollection"></param>
        ''' <returns></returns>
        Public Shared Function IsEdited(ByVal objTrackCollection As UserAuth.CTrackInfoCollection) As Boolean
            ' Delegates to the collection's own check. This class adds no rule of its own to it.
            Return objTrackCollection.IsEdited()
        End Function

        ''' <summary>
        ''' エラーを含んでいるかを返す
        ''' </summary>
        ''' <param name="objTrackCollection"></param>
        ''' <returns></returns>
        Public Shared Function IsError(ByVal objTrackCollection As UserAuth.CTrackInfoCollection) As Boolean
            ' Reflects the EditFlag error states that Validator sets on the rows.
            Return objTrackCollection.IsError()
        End Function

        ''' <summary>
        ''' Converts rows from the V2 data model into new V4.01 CTrackInfo objects and appends them
        ''' to objToData. The return value is the number of rows added, which always equals
        ''' objFromData.Count.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As V2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal objToData As UserAuth.CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer

            ' 返却する登録済み情報の数
            Dim intTotalValue As Integer = 0

            ' Ph9データ構造をPh10データ構造に設定を行う
            For intCnt As Integer = 0 To objFromData.Count - 1
                ' Ph9データ格納領域の設定
                Dim objTrack As New UserAuth.CTrackInfo
                ' New rows are flagged Appended so that ImportDataValidator, which checks only
                ' Appended rows, will validate them.
                objTrack.EditFlag = Common.CEnumDefine.EEditFlag.Appended

                ' Ph9データフィールド格納領域取得
                ' Ph9データからPh10データへの変換
                V4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTrackSetting(objFromData.Item(intCnt).TrackSetting, objTrack.TrackSetting)

                ' 初期設定が必要であれば△
                If blnDoEnableInit Then
                    ' デフォルトのON
                    With objTrack.TrackSetting

                        ' Print許可の設定
                        .BwPrint.IsPrint = True
                        ' When blnDoEnableInit is set, black-and-white print, colour print and
                        ' colour send are switched on regardless of what the source row held.
                        .ColorPrint.IsPrint = True
                        ' Scanner許可
                        .ColorSend.IsSend = True

                    End With

                End If

                ' 追加
                objToData.Add(objTrack)

                intTotalValue += 1

            Next

            Return intTotalValue
        End Function

        ''' <summary>
        ''' Unlike the V2 overload, this one adds the source row objects themselves to objToData, so
        ''' changes made here (EditFlag, permissions, counters) also show in objFromData.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As UserAuth.CTrackInfoCollection, ByVal objToData As UserAuth.CTrackInfoCollection, ByVal blnDoEnableInit As Boolean) As Integer

            ' 返却する登録済み情報の数
            Dim intTotalValue As Integer = 0

            ' 部門統計データのカウンタを0表示にする(Ph12R1)
            For intCnt As Integer = 0 To objFromData.Count - 1

                ' EntryモードはNEWなので1
                objFromData(intCnt).EditFlag = Common.CEnumDefine.EEditFlag.Appended  '2012/02/29 Ph10 修正 Start - End

                ' 初期設定が必要であれば△
                If blnDoEnableInit Then
                    ' デフォルトのON
                    With objFromData.Item(intCnt).TrackSetting

                        ' Print許可の設定
                        .BwPrint.IsPrint = True
                        ' With blnDoEnableInit set, the same three permissions as in the V2
                        ' overload are switched on, and counters are left untouched.
                        .ColorPrint.IsPrint = True
                        ' Scanner許可
                        .ColorSend.IsSend = True

                    End With
                Else
                    ' Ph11(Ph11_Di_056) Start -
                    With objFromData.Item(intCnt).TrackCounter
                        ' Without initialisation, every counter in the five counter lists is set
                        ' to the string "0", so an imported row starts with zero usage.
                        For Each objType As Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                            objType.Count = "0"
                        Next
                        For Each objType As Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                            objType.Count = "0"
                        Next
                        For Each objType As Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                            objType.Count = "0"
                        Next
                        For Each objType As Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                            objType.Count = "0"
                        Next
                        For Each objType As Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                            objType.Count = "0"
                        Next
                    End With
                    ' Ph11(Ph11_Di_056) End -
                End If

                ' 追加
                objToData.Add(objFromData(intCnt))

                ' Counts every source row, because none is skipped, so the result equals
                ' objFromData.Count.
                intTotalValue += 1

            Next

            ' The caller gets the number of rows added, not the new size of objToData, which may
            ' already have held rows.
            Return intTotalValue
        End Function
        '* Function          Public Shared Function GetEmptyCount() As Integer
        '* Subject           機器から空き数を取得するメソッド
        '* Argument          objAuthentication As Device.CAuthentication
        '* Return            Integer 空き数

        Public Shared Function GetEmptyCount(ByVal objAuthentication As Device.CAuthentication) As Integer
            Dim intMaxCount As Integer = 0
            Dim intEmptyCount As Integer = 0
            Dim intEntryCount As Integer = 0
            Dim intErrorCount As Integer = 0
            ' DataCount fills all four ByRef values, and only the empty count is returned. It can
            ' be negative if entries plus errors exceed the capacity from GetMaxCount.
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        '* Function          CreateListColumns
        '* Content           リストを生成
        '* Argument          Boolean
        '* Return            CListColumnCollection
        Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean) As MainControl.CListView.CListColumnCollection
            ' Builds the column set in a fixed order: status, identity column(s), function limit,
            ' three enable flags, then four limit columns.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))

                ' In password mode the password column comes first and the name column is
                ' relabelled with the track-info resource. In other modes only the name column is
                ' shown.
                If isTrackTypePassword Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))       'Ph12Ph13_107 Mod
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))   ' 機器の場合これを「トラック情報」と表示する'Ph12Ph13_107 Mod
                Else
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
                End If

                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))

                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))      ' 機器の場合これを「白黒印刷回数管理」と表示する
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function
        '* Function          ResetListColumns
        '* Content           リストをリセット
        '* Argument          objListColumnCollection As MainControl.CListView.CListColumnCollection,lstView As ListView
        '* Return            なし
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As MainControl.CListView.CListColumn

            'リストのカラムを再作成
            With lstView
                ' ListView.Clear removes items as well as columns, so any rows must be filled in
                ' again after this call.
                .Clear()
                For Each objListColumn In objListColumnCollection
                    ' Each column adds itself to the view's Columns, so the view's column order
                    ' follows the collection's order.
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
        '* Function          SecurityValidator
        '* Argument          ByVal objTrackInfo As UserAuth.CTrackInfo, ByVal objSecurity As AdminSetting.Permanent.CSecurity
        '* Return            Boolean
        Public Shared Function SecurityValidator(ByVal objTrackInfo As UserAuth.CTrackInfo, ByVal objSecurity As AdminSetting.Permanent.CSecurity) As Boolean
            ' The strength check is applied only when the security level is high or password
            ' agreement is on. Otherwise every password, empty included, passes.
            If objSecurity.IsSerurityLevelHigh() OrElse objSecurity.IsPasswordAgreement() Then
                '｛セキュリティ強化するである、またはパスワードの一致❷チェックをONである｝の場合

                '入力されたパスワードについてセキュリティ強化記述の仕様にてチェックをする
                Dim strPassword As String = objTrackInfo.TrackSetting.TrackPassword

                ' The track's password is checked whatever the track type, so this can reject a
                ' row even when tracks are identified by name.
                If Not Utility.CTrack.PasswordAgreementOk(strPassword) Then
                    Return False
                End If

            End If

            Return True
        End Function

        ''' <summary>
        ''' パスワードが8文字以上で、同一文字のみで構成されていないかを返す
        ''' </summary>
        ''' <param name="_Password"></param>
        ''' <returns></returns>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            ' Nothing and any string shorter than 8 characters fail. The length test also makes
            ' the _Password(0) read below safe for an empty string.
            If _Password Is Nothing Then
                Return False
            End If
            If _Password.Length < 8 Then
                Return False
            End If
            Dim chrFirst As Char = _Password(0)
            ' Rejects a password made of one repeated character. For example, "aaaaaaaa" equals
            ' New String("a"c, 8) and fails, while "aaaaaaab" passes.
            If _Password.Equals(New String(chrFirst, _Password.Length)) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns new copies of the clipboard rows that can be pasted into objMyDeviceInfo's track
        ''' collection. Any clipboard row whose name or password (by the target's track type)
        ''' already exists in a live target row is left out.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                                        , ByVal objClipTrackCollection As UserAuth.CTrackInfoCollection _
                                                        , ByVal objMyDeviceInfo As CDevice _
                                                        , ByVal objMyDeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As UserAuth.CTrackInfoCollection
            Dim objTrackInfoCollection As New UserAuth.CTrackInfoCollection

            For Each objClipTrackInfo As UserAuth.CTrackInfo In objClipTrackCollection

                '部門データはコピー再貼り付け可能？

                'ありえないがPh10PluginからPh10PluginのCopy&Pasteする場合貼り付け先の部門管理IDが存在しているか
                If IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then

                    ' -1 means no target row is excluded from the comparison, since the clipboard
                    ' row is not yet in that collection.
                    Continue For

                End If

                ' A copy is made so that later edits do not reach back into the clipboard
                ' collection.
                Dim objTrackInfo As UserAuth.CTrackInfo = PasteItem(objClipTrackInfo)

                '貼り付ける情報をコピーする
                With objTrackInfo
                    ' 初期化
                    InitLimitValue(.TrackSetting)
                End With
                ' The Nothing test comes after InitLimitValue has already used objTrackInfo.
                ' PasteItem as shown always returns a new object.
                If Not objTrackInfo Is Nothing Then
                    objTrackInfoCollection.Add(objTrackInfo)
                End If

            Next

            Return objTrackInfoCollection

        End Function


        ''' <summary>
        ''' 値の設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As UserAuth.CTrackInfo) As UserAuth.CTrackInfo
            ' Copies the setting through Copy(). From the clipboard counter only TrackID and
            ' TrackType are taken, so the new row's counts stay as a fresh CTrackInfo holds them.
            Dim objTrackInfo As New UserAuth.CTrackInfo
            With objTrackInfo
                .TrackSetting = objClipTrackInfo.TrackSetting.Copy()
                With .TrackCounter
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With
                ' The clipboard row's EditFlag is carried over unchanged. This method does not
                ' mark the pasted row as Appended.
                .EditFlag = objClipTrackInfo.EditFlag
                ' {ID:0000377}
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
                ' {/ID:0000377}
            End With

            Return objTrackInfo

        End Function

        ''' <summary>
        ''' Limitの初期化を行う
        ''' </summary>
        ''' <param name="objTrackSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As UserAuth.Parameter.CTrackSetting)
            ' For each of the four limits (total, colour, black-and-white, box number), a limit
            ' whose switch is off gets "0". A limit that is on keeps its value for Validator to
            ' check.
            With objTrackSetting
                ' Limit制限ON/OFF(0:OFF/1:ON)
                If .TotalPrint.IsLimitOn = False Then
                    ' OFFの場合
                    .TotalPrint.Limit = "0"
                End If
                ' Limit制限ON/OFF(0:OFF/1:ON)
                If .ColorPrint.IsLimitOn = False Then
                    ' OFFの場合
                    .ColorPrint.Limit = "0"
                End If
                ' Limit制限ON/OFF(0:OFF/1:ON)
                If .BwPrint.IsLimitOn = False Then
                    ' OFFの場合
                    .BwPrint.Limit = "0"
                End If
                ' Limit制限ON/OFF(0:OFF/1:ON)
                If .BoxNumberLimit.IsLimitOn = False Then
                    ' OFFの場合
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub


        ''' <summary>
        ''' カウンタがNumericになる対応
        ''' </summary>
        ''' <param name="objTruck"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As UserAuth.CTrackInfoCollection)    'PH23_MOD 2013/02/13

            ' Replaces any limit that VB's IsNumeric rejects with "0". For example, "abc" and ""
            ' both become "0" while "12" is kept, so later numeric use of the four limits sees
            ' digits.
            For Each objTrackInfo As UserAuth.CTrackInfo In objTruck

                If objTrackInfo Is Nothing Then
                    ' Return, not Continue, so a Nothing entry ends the pass and the rows after it
                    ' are not visited.
                    Return
                End If
                With objTrackInfo.TrackSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        .BwPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then            'Ph12Ph13_107 Add
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next

        End Sub
        ''' <summary>
        ''' 部門期間数を取得
        ''' </summary>
        ''' <param name="strTrackID"></param>
        ''' <param name="objUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Box.CUserBoxList) As Integer    'Ph12Ph13_107 Add
            Dim intTrackBoxCount As Integer = 0
            ' Counts boxes in objUserBoxList that belong to strTrackID and whose attribute is
            ' Group, GroupAndPrivate or GroupAndPublic. Other attributes never count, even when
            ' their TrackID matches.
            For Each objBox As Box.CBoxInfo In objUserBoxList

                With objBox
                    If .ComInf.BoxAttribute.Attribute = "Group" Or _
                        .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or _
                        .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then

                        ' The TrackID test uses plain string equality. For example, two Group
                        ' boxes and one GroupAndPublic box with TrackID "5" give 3 when strTrackID
                        ' is "5".
                        If .TrackID = strTrackID Then
                            intTrackBoxCount = intTrackBoxCount + 1
                        End If

                    End If
                End With
            Next


            ' Gives 0 when the list is empty or no group box matches the track.
            Return intTrackBoxCount

        End Function
    End Class

End Namespace
