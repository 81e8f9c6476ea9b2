' Validates, counts, imports and pastes the track entries of a device's user authentication data,
' and builds the list view columns that show them. Validator runs three checks in order: a format
' check through Validater, the password rule through SecurityValidator, and uniqueness through
' IsDuplicate. It records the outcome in each entry's EditFlag. AllValidator and
' ImportDataValidator drive Validator over a whole CTrackInfoCollection, and AllValidator then
' reclassifies passing entries against an original collection. Limit fields are set to "0" by
' InitLimitValue when their switch is off, and by SettingDefaultCollection when they are not
' numeric. DataCount, GetMaxCount and GetEmptyCount derive capacity figures from the
' authentication settings and capability.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed

Namespace Utility
    ''' <summary>
    ''' Holds only constants and shared methods, so nothing here keeps per-instance state; the
    ''' SUBITEM values are column identifiers handed to CListColumn, not display positions.
    ''' </summary>
    Public Class CTrack

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_NAME As Integer = 1

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_PRINT_ENABLED As Integer = 2

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 3

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 4

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 5

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 6

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 7

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 8

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_PASSWORD As Integer = 9

        ''' <summary>グリッド項目インデックス</summary>
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 10

        ''' <summary>
        ''' Returns True only when all three checks pass. The first failing check sets
        ''' objTrackInfo.EditFlag, fills strErrorResource and returns False, so later checks are not
        ''' run. intListIndex is the entry's own position in objTrackCollection, which IsDuplicate
        ''' skips so an entry is never reported as a duplicate of itself.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                       ByRef objTrackInfo As CTrackInfo, _
                                       ByVal intListIndex As Integer, _
                                       ByVal objTrackCollection As CTrackInfoCollection, _
                                       ByRef strErrorResource As String) As Boolean

            ' Cleared first so that a True result always leaves an empty resource key, whatever
            ' the caller passed in.
            strErrorResource = ""

            ' The failure text here comes from Validater's own ErrorStatus and
            ' ErrorFormatPatternValue, unlike the fixed resource keys used by the two checks
            ' below.
            If Not Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
                '追加が検証に失敗した場合

                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            'セキュリティ検証
            If Not SecurityValidator(objTrackInfo, objSecurity) Then
                ' Marks the password item as the failing one on the shared Validater, as the
                ' duplicate branch does below.
                Validater.ErrorItem_TRACK_SETTING = TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            '重複検証
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                '重複している場合
                objTrackInfo.EditFlag = Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                ' The reported field follows the track type: in "Password" mode uniqueness is on
                ' TrackPassword, and in any other mode it is on TrackName, matching the field
                ' IsDuplicate compared.
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Validater.ErrorItem_TRACK_SETTING = TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"

                Else
                    Validater.ErrorItem_TRACK_SETTING = TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"

                End If

                Return False
            End If

            '検証が成功した場合
            Return True

        End Function

        ''' <summary>
        ''' Validates only entries flagged Appended and leaves every other flag untouched. The
        ''' Boolean result and error key from Validator are discarded, so the outcome is visible
        ''' only through each entry's EditFlag: OnError or OnErrorDuplicate on failure, unchanged on
        ''' success.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                       ByVal objTrackCollection As CTrackInfoCollection)

            Dim intIndex As Integer
            Dim objTrackInfo As CTrackInfo
            Dim strErrorRsource As String = ""
            ' intIndex advances for every entry, not only appended ones, so it stays equal to the
            ' entry's position in objTrackCollection, as IsDuplicate's self-skip expects.
            intIndex = 0
            For Each objTrackInfo In objTrackCollection
                '変更されたデータの判断
                Select Case objTrackInfo.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Appended
                        If Not objTrackInfo Is Nothing Then
                            ' A disabled limit is validated as "0" whatever it held before.
                            Call InitLimitValue(objTrackInfo.TrackSetting)
                        End If
                        Call Validator(objAuthSetting, _
                                        objSecurity, _
                                        objTrackInfo, _
                                        intIndex, _
                                        objTrackCollection, _
                                        strErrorRsource)
                End Select

                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Track情報を検証します
        ''' </summary>
        ''' <remarks>
        ''' ※ 再帰呼び出ししません
        '''    再帰呼び出しする場合、再帰する回数だけ検証をしてしまい
        '''    要らないエラーが発生します。
        ''' </remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity, _
                                       ByVal objTrackCollection As CTrackInfoCollection, _
                                       ByVal objOriginalTrackCollection As CTrackInfoCollection)
            Dim intIndex As Integer
            Dim objTrackInfo As CTrackInfo
            Dim strErrorRsource As String = ""

            intIndex = 0
            With objTrackCollection
                ' An index loop is used because intIndex serves both IsDuplicate's self-skip and
                ' the match with the original collection at the same position.
                For intIndex = 0 To .Count - 1
                    If Not .Item(intIndex) Is Nothing Then
                        Call InitLimitValue(.Item(intIndex).TrackSetting)
                    End If

                    '変更されたデータの判断
                    If .Item(intIndex).EditFlag <> Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        '追加編集検証
                        If Validator(objAuthSetting, _
                                     objSecurity, _
                                     .Item(intIndex), _
                                     intIndex, _
                                     objTrackCollection, _
                                     strErrorRsource) Then

                            ' Passing entries are reclassified by position. With an original of 3
                            ' entries and a current collection of 5, indexes 3 and 4 become
                            ' Appended. Indexes 0 to 2 become Registered when CTrackInfo.Equals
                            ' matches the original at that index, and Modified otherwise. Failing
                            ' entries keep the error flag Validator set, and Deleted entries are
                            ' neither validated nor reclassified.
                            If intIndex > objOriginalTrackCollection.Count - 1 Then
                                'データ数がオリジナルより多い場合は新規扱い
                                .Item(intIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                            ElseIf .Item(intIndex).Equals(objOriginalTrackCollection(intIndex)) Then
                                'オリジナルデータと比較し、同じ場合は編集なし
                                .Item(intIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                            Else
                                'オリジナルデータと比較し値が異なる場合は編集扱い
                                '本来の編集(Edit)フラグ判定は重複検証でも行うため
                                .Item(intIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With

        End Sub

        ''' <summary>
        ''' Track情報が重複しているかチェックします
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As CTrackInfo, _
                                               ByVal intListIndex As Integer, _
                                               ByVal objTrackDataCollection As CTrackInfoCollection, _
                                               ByVal strTrackType As String) As Boolean

            ' Starts False and turns True at the first match. Entries at intListIndex or marked
            ' deleted are skipped, and passing -1 compares against every entry, as
            ' GetPasteEnableData does.
            IsDuplicate = False
            With objTrackDataCollection

                For intIndex As Integer = 0 To .Count - 1
                    Dim objTrack = .Item(intIndex)
                    '編集中の項目はスキップ
                    If intIndex <> intListIndex Then
                        '登録済み、エラーの場合調査
                        If Not objTrack.IsDeleted Then
                            ' Empty values never count as a match. With passwords "1234", "" and
                            ' "1234", checking index 0 ("1234") finds index 2, while an entry
                            ' whose password is empty matches nothing.
                            If strTrackType = "Password" Then
                                '空でなく、重複が見つかった場合
                                If objTrack.TrackSetting.TrackPassword <> "" AndAlso objTrack.TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                    '重複してる
                                    IsDuplicate = True
                                    Exit For
                                End If
                            Else
                                ' Any track type other than "Password" compares TrackName under
                                ' the same empty-value rule.
                                If objTrack.TrackSetting.TrackName <> "" AndAlso objTrack.TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                    IsDuplicate = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End Function

        ''' <summary>
        ''' Counts entries flagged IsEntry and IsError across the whole TrackCollection and treats
        ''' the rest of the capacity as empty slots. With a maximum of 100, 10 entries and 2 errors,
        ''' intEmptyCount is 100 - (10 + 2) = 88.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, _
                                     ByRef intMaxCount As Integer, _
                                     ByRef intEntryCount As Integer, _
                                     ByRef intEmptyCount As Integer, _
                                     ByRef intErrorCount As Integer)

            ' All four values are outputs; they are reset here, so whatever the caller passed in
            ' is ignored.
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each objTrackInfo As CTrackInfo In objAuthentication.TrackCollection
                If objTrackInfo.IsEntry Then
                    intEntryCount += 1
                End If
                If objTrackInfo.IsError Then
                    intErrorCount += 1
                End If
            Next
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        ''' <summary>
        ''' 登録できる最大数を取得します。
        ''' </summary>
        ''' <param name="objAuthentication">Track情報オブジェクト</param>
        ''' <returns>intMaxCount(登録できる最大数を返します)</returns>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intMaxCount As Integer = 0
            With objAuthentication.AuthSetting
                ' The cases are tested in this order, so when both types are "None" the result is
                ' 0 before the authentication-only case is reached.
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    '認証が"なし"の時は最大数0を返す
                    intMaxCount = 0
                ' With no authentication but an active track mode, the whole MaxEntry capacity is
                ' available.
                ElseIf .AuthMode.AuthType = "None" Then
                    ' 認証無しの場合にTRACK数を指定できる機種は対応が必要です
                    intMaxCount = objAuthentication.AuthCapability.MaxEntry
                ElseIf .TrackMode.TrackType = "None" Then
                    'Trackが"なし"の時は最大数0を返す
                    intMaxCount = 0
                Else
                    '認証が"なし"でない時は最大数を計算
                    Dim intAssignedCount As Integer = .AuthMode.AssignedAuthUser '割り当てする認証ユーザー数
                    Dim intMaxEntry As Integer = objAuthentication.AuthCapability.MaxEntry '最大付録数

                    ' Slots taken by assigned authentication users are subtracted: MaxEntry 1000
                    ' with 200 assigned users gives 800.
                    intMaxCount = intMaxEntry - intAssignedCount

                End If
            End With
            Return intMaxCount
        End Function

        ''' <summary>
        ''' Passes straight through to the collection's own IsEdited state.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsEdited
        End Function

        ''' <summary>
        ''' Passes straight through to the collection's own IsError state.
        ''' </summary>
        Public Shared Function IsError(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsError
        End Function

        ''' <summary>
        ''' Trackデータをコピーします
        ''' </summary>
        ''' <param name="objFromData">CTrackInfoコレクション(Input)</param>
        ''' <param name="objToData">CTrackInfoコレクション(Output)</param>
        ''' <param name="blnDoEnableInit">カウンタのクリアチェック状態</param>
        ''' <returns>追加した情報のデータ数を返します</returns>
        Public Shared Function AuthTrack(ByVal objFromData As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal objToData As CTrackInfoCollection, _
                                         ByVal blnDoEnableInit As Boolean _
                                         ) As Integer
            ' Builds a new CTrackInfo for each v2 source entry, converts its TrackSetting into the
            ' v345 form, flags it Appended and appends it to objToData. The return value therefore
            ' always equals objFromData.Count.
            Dim intCount As Integer = 0

            For i As Integer = 0 To objFromData.Count - 1

                Dim objTrackInfo As New CTrackInfo

                With objTrackInfo
                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    ' The converter writes into the new entry's TrackSetting, so only settings are
                    ' carried over and the new entry's counters are not taken from the source.
                    Call DataConvertV345.UnityToUnity.V20toV345.UserAuth.CTrack.ConvertTrackSetting(objFromData(i).TrackSetting, .TrackSetting)
                    ' When blnDoEnableInit is True, black-and-white print, colour print and colour
                    ' send are all switched on, regardless of the converted values.
                    If blnDoEnableInit Then
                        With .TrackSetting
                            .BwPrint.IsPrint = True
                            .ColorPrint.IsPrint = True
                            .ColorSend.IsSend = True
                        End With
                    End If
                    objToData.Add(objTrackInfo)
                    intCount += 1
                End With
            Next
            Return intCount
        End Function

        ''' <summary>
        ''' Unlike the v2 overload, the source entries themselves are flagged Appended and adjusted
        ''' before being added to objToData, so objFromData is changed too.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As CTrackInfoCollection, _
                                 ByVal objToData As CTrackInfoCollection, _
                                 ByVal blnDoEnableInit As Boolean _
                                 ) As Integer
            Dim intCount As Integer = 0

            For i As Integer = 0 To objFromData.Count - 1

                objFromData(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                ' The two branches are exclusive. True enables the three permissions and keeps the
                ' counters. False keeps the permissions and sets every count in the five counter
                ' lists to "0".
                If blnDoEnableInit Then
                    With objFromData(i).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                Else
                    With objFromData(i).TrackCounter
                        For Each counter As CTypeCounter In .CopyCounterList
                            counter.Count = "0"
                        Next
                        For Each counter As CTypeCounter In .PrintCounterList
                            counter.Count = "0"
                        Next
                        For Each counter As CTypeCounter In .ScanFaxCounterList
                            counter.Count = "0"
                        Next
                        For Each counter As CTypeCounter In .TotalCounterList
                            counter.Count = "0"
                        Next
                        For Each counter As CTypeCounter In .TotalSizeCounterList
                            counter.Count = "0"
                        Next

                    End With
                End If
                ' Adds one per source entry, so the result equals objFromData.Count.
                objToData.Add(objFromData(i))
                intCount += 1

            Next
            Return intCount
        End Function

        ''' <summary>
        ''' Runs the full DataCount and keeps only the empty-slot figure.
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer

            Call DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' Columns appear in the order they are added, not by SUBITEM value. Password mode gives
        ''' status, password, track info, total limit and box limit (identifiers 0, 9, 1, 6, 10).
        ''' Other modes give status, track name, total limit and box limit (0, 1, 6, 10).
        ''' </summary>
        Public Shared Function CreateListColumns(isTrackTypePassword As Boolean) As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                ' 編集モード
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, _
                                                                CResource.GetResource("ListColumn_Status"), _
                                                                65, _
                                                                HorizontalAlignment.Left, _
                                                                True _
                                                               ))
                ' パスワード ・ トラック名
                If isTrackTypePassword Then
                    ' In password mode the SUBITEM_NAME column is still added, but its header
                    ' comes from the track info resource instead of the track name resource.
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, _
                                                               CResource.GetResource("ListColumn_TrackPassword"), _
                                                               90, _
                                                               HorizontalAlignment.Left, _
                                                               True _
                                                              ))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                                               CResource.GetResource("ListColumn_TrackInfo"), _
                                                               90, _
                                                               HorizontalAlignment.Left, _
                                                               True _
                                                              ))

                Else
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                                               CResource.GetResource("ListColumn_TrackName"), _
                                                               90, _
                                                               HorizontalAlignment.Left, _
                                                               True _
                                                              ))

                End If

                ' 合計限度
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, _
                                                                CResource.GetResource("ListColumn_TotalLimit"), _
                                                                90, _
                                                                HorizontalAlignment.Right, _
                                                                True _
                                                               ))
                ' BOX限度
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, _
                                                          CResource.GetResource("ListColumn_BoxLimit"), _
                                                          90, _
                                                          HorizontalAlignment.Left, _
                                                          True _
                                                         ))

            End With

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' ListView.Clear removes both items and columns, so any rows shown before are gone as
        ''' well. Each CListColumn then adds its own header to Columns, in collection order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView

                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' The password rule applies only when the security level is high or password agreement is
        ''' on. Otherwise every password passes, including an empty one.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As CTrackInfo, ByVal objSecurity As Device.AdminSetting.Permanent.CSecurity) As Boolean

            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                Dim objTrackSetting = objTrackInfo.TrackSetting
                Dim _Password As String = objTrackSetting.TrackPassword
                Return PasswordAgreementOk(_Password)
            End If

            Return True
        End Function

        ''' <summary>
        ''' Requires at least 8 characters that are not all the same. Nothing or "abc" fails on
        ''' length. "aaaaaaaa" fails because it equals 8 copies of its first character. "aaaaaaab"
        ''' passes.
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            'パスワードの文字数チェック
            If _Password Is Nothing OrElse _Password.Length < 8 Then
                Return False
            End If

            '全く同じ文字による入力はNG
            If _Password.Equals(New String(_Password.Chars(0), _Password.Length)) Then
                Return False
            End If


            Return True
        End Function

        ''' <summary>
        ''' Keeps only clipboard entries whose password or name, depending on the target device's
        ''' track type, is not already used by a non-deleted entry on the target device. Passing -1
        ''' makes IsDuplicate compare with every target entry. Each kept entry is rebuilt by
        ''' PasteItem, so the returned collection holds new CTrackInfo objects rather than the
        ''' clipboard's.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal objClipTrackCollection As CTrackInfoCollection, ByVal objMyDeviceInfo As CDevice, ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CTrackInfoCollection
            Dim retCollection As New CTrackInfoCollection
            For Each objClipTrackInfo As CTrackInfo In objClipTrackCollection
                If Not IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                    ' 重複していない場合のみコピーペースト
                    Dim objPasteTrackInfo As CTrackInfo = PasteItem(objClipTrackInfo)
                    Call InitLimitValue(objPasteTrackInfo.TrackSetting)
                    If objPasteTrackInfo IsNot Nothing Then
                        retCollection.Add(objPasteTrackInfo)
                    End If
                End If
            Next
            Return retCollection
        End Function


        ''' <summary>
        ''' Clip Data to myDevice Data
        ''' </summary>
        ''' <param name="objClipTrackInfo">Clip Data(T)</param>
        ''' <returns>myDevice Data(T)</returns>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As CTrackInfo) As CTrackInfo
            ' Takes only TrackSetting (through its Copy method), TrackID, TrackType, EditFlag and
            ' ExecuteCounterClear from the clip entry. The counter lists are whatever a new
            ' CTrackInfo starts with.
            Dim objDeviceTrackInfo As New CTrackInfo

            With objDeviceTrackInfo

                .TrackSetting = objClipTrackInfo.TrackSetting.Copy

                With .TrackCounter
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With

                ' EditFlag is kept as it was on the clip entry, so the pasted entry is not marked
                ' Appended here.
                .EditFlag = objClipTrackInfo.EditFlag
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear

            End With

            Return objDeviceTrackInfo

        End Function

        ''' <summary>
        ''' 公開処理中の限度数量の初期化
        ''' </summary>
        ''' <param name="objTrackSetting">人物付録設定</param>
        ''' <history>
        '''  2013/05/23 初期設定しても登録できない不具合の不具合修正
        ''' </history>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As CTrackSetting)
            ' Each of the four limits (total, colour, black-and-white, box number) whose IsLimitOn
            ' is False gets Limit "0". Limits that are switched on keep their value.
            With objTrackSetting
                If .TotalPrint.IsLimitOn = False Then
                    .TotalPrint.Limit = "0"
                End If
                If .ColorPrint.IsLimitOn = False Then
                    .ColorPrint.Limit = "0"
                End If
                If .BwPrint.IsLimitOn = False Then
                    .BwPrint.Limit = "0"
                End If
                If .BoxNumberLimit.IsLimitOn = False Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub

        ''' <summary>
        ''' 数字以外の場合は、ディフォルト値を設定する
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As CTrackInfoCollection)

            ' A Nothing entry ends the whole method, so entries after it keep their values.
            For Each objTrackInfo As CTrackInfo In objTruck
                If objTrackInfo Is Nothing Then
                    Exit Sub

                End If

                With objTrackInfo.TrackSetting


                    ' IsNumeric returns False for an empty string as well as for text such as
                    ' "abc", so both become "0", while "150" is left as it is.
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        .BwPrint.Limit = "0"
                    End If

                    If Not IsNumeric(.BoxNumberLimit.Limit) Then
                        .BoxNumberLimit.Limit = "0"
                    End If


                End With

            Next

        End Sub

        ''' <summary>
        ''' TrackIDをキーにボックス数を求める
        ''' </summary>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Device.Box.CUserBoxList) As Integer
            ' Counts boxes whose attribute is "Group", "GroupAndPrivate" or "GroupAndPublic" and
            ' whose TrackID equals strTrackID. Other attributes are never counted, even when the
            ' TrackID matches. For example, three group boxes and one box of another attribute,
            ' all with TrackID "5", give 3.
            GetTrackBoxCount = 0
            For Each objUserBox As Device.Box.CBoxInfo In objUserBoxList
                With objUserBox
                    If .ComInf.BoxAttribute.Attribute = "Group" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then
                        If .TrackID = strTrackID Then
                            GetTrackBoxCount += 1  ' ボックス数
                        End If
                    End If
                End With
            Next
        End Function

    End Class
End Namespace
