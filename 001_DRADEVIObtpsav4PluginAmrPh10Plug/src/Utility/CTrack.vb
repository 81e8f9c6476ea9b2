' Validates, counts, copies and pastes the track entries of a device's user-authentication data,
' and builds the list view columns that show them. ImportDataValidator and AllValidator walk a
' collection, zero switched-off limits with InitLimitValue, then call Validator. Validator runs
' three checks in a fixed order: the shared Define.Validater field check, SecurityValidator with
' PasswordAgreementOk, and IsDuplicate. Results are never thrown; they are written to each row's
' EditFlag and to Validater's shared ErrorItem_TRACK_SETTING, which the caller's error display
' reads. GetEmptyCount and DataCount build on GetMaxCount, and GetPasteEnableData reuses
' IsDuplicate and InitLimitValue to filter and prepare clipboard rows.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl

Namespace Utility
    Public Class CTrack


#Region "Track List VIew Sub Item"

        ''' <summary>
        ''' Sub-item indexes used as the key of each column built in CreateListColumns. The key is
        ''' not the display position: in password mode SUBITEM_PASSWORD (9) is added second, ahead
        ''' of SUBITEM_NAME (1).
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_PRINT_ENABLED As Integer = 2
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 3
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 4
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 5
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 6
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 7
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 8
        Public Const SUBITEM_PASSWORD As Integer = 9
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 10

#End Region
#Region "Validation／Data Check"
        ''' <summary>
        ''' Runs the field check, the password rule and the duplicate check in that order and stops
        ''' at the first failure. On failure it sets EditFlag to OnError or OnErrorDuplicate, puts a
        ''' resource key in strErrorResource and returns False. On success it returns True and
        ''' leaves EditFlag alone; the callers decide the final flag.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, ByRef objTrackInfo As CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackCollection As CTrackInfoCollection, ByRef strErrorResource As String) As Boolean
            ' Cleared first so that a successful call leaves an empty key in the caller's variable
            ' and not the key from an earlier row.
            strErrorResource = ""

            '入力されたTrack情報項目チェック
            If Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) = False Then
                ' The resource key is built from the status and format pattern that the shared
                ' validator kept from the Execute call just made. It must be read now, before
                ' another Execute call replaces them.
                objTrackInfo.EditFlag = EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            'セキュリティ設定チェック
            If SecurityValidator(objTrackInfo, objSecurity) = False Then
                ' The shared error item tells the error display which field to point at. A
                ' password-rule failure always points at the password, whatever the track type.
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            '重複のチェック
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                ' Duplicates get their own flag, apart from OnError. The field reported depends on
                ' the track type in the same way as the comparison inside IsDuplicate.
                objTrackInfo.EditFlag = EEditFlag.OnErrorDuplicate

                'エラーメッセージを返すクラス内の静的変数に値を設定する
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' CSV
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, ByVal objTrackCollection As CTrackInfoCollection)
            ' Each row's result is carried only by its EditFlag. The resource key is overwritten
            ' for every row that is validated.
            Dim strErrorResource As String = ""
            ' Tracks the position inside the For Each so that IsDuplicate can skip the row being
            ' checked. It is incremented for every row, Appended or not, so it stays equal to the
            ' row's collection index.
            Dim intIndex As Integer = 0

            For Each objTrackInfo As CTrackInfo In objTrackCollection
                Select Case objTrackInfo.EditFlag
                    ' Only rows flagged Appended by the import are checked. Rows with any other
                    ' flag pass through unchanged.
                    Case EEditFlag.Appended  '入力チェック後、データチェックを行う。
                        If Not objTrackInfo Is Nothing Then
                            ' Switched-off limits are forced to "0" before validating, so Execute
                            ' sees "0" and not whatever limit text the import carried.
                            InitLimitValue(objTrackInfo.TrackSetting)
                        End If
                        Validator(objAuthSetting, objSecurity, objTrackInfo, intIndex, objTrackCollection, strErrorResource)
                End Select
                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Track情報、全てのValidate Check
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal objSecurity As CSecurity, ByVal objTrackCollection As CTrackInfoCollection, ByVal objOriginalTrackCollection As CTrackInfoCollection)
            ' Re-checks every row that is not Deleted. Each row that passes is then classified by
            ' comparing it with the row at the same index in objOriginalTrackCollection. Rows that
            ' fail keep the error flag Validator gave them.
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0

            With objTrackCollection
                ' An index loop is used because the position serves two purposes: it is the
                ' self-skip index for IsDuplicate and the key into the original collection.
                For intIndex = 0 To .Count - 1

                    If Not .Item(intIndex) Is Nothing Then
                        ' Limits are zeroed for every row, Deleted ones included, before the
                        ' Deleted test below.
                        InitLimitValue(.Item(intIndex).TrackSetting)
                    End If

                    'データが削除されていなければCheck
                    If .Item(intIndex).EditFlag <> EEditFlag.Deleted Then
                        If Validator(objAuthSetting, objSecurity, .Item(intIndex), intIndex, objTrackCollection, strErrorResource) Then
                            ' For example, if the original holds 5 rows (indexes 0 to 4), a row at
                            ' index 5 is past Count - 1 = 4 and becomes Appended. This relies on
                            ' rows not shifting position between the two collections.
                            If intIndex > objOriginalTrackCollection.Count - 1 Then
                                .Item(intIndex).EditFlag = EEditFlag.Appended
                            Else
                                ' CTrackInfo.Equals decides between Registered (unchanged from the
                                ' original row) and Modified.
                                If .Item(intIndex).Equals(objOriginalTrackCollection.Item(intIndex)) Then
                                    .Item(intIndex).EditFlag = EEditFlag.Registered
                                Else
                                    .Item(intIndex).EditFlag = EEditFlag.Modified
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' 重複チェック
        ''' </summary>
        ''' <param name="objTrackInfo">選択中のTrack情報</param>
        ''' <param name="intListIndex">選択中のList IndexNo</param>
        ''' <param name="objTrackDataCollection">Track情報</param>
        ''' <returns>判定結果 True:重複あり/False:重複なし</returns>
        ''' <remarks>
        ''' History    : 2009.01.14 2.0.1.69
        '''              同一のTrack名を設定できない箇所がある（Bug:12371)
        '''              2009.12.10 2.0.2.12
        '''              Track IDが登録されていない場合にError発生
        ''' </remarks>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As CTrackInfo, ByVal intListIndex As Integer, ByVal objTrackDataCollection As CTrackInfoCollection, ByVal strTrackType As String) As Boolean
            ' A linear scan that stops at the first match. It skips the row at intListIndex and
            ' any deleted row. Passing -1, as GetPasteEnableData does, compares against every row.
            ' Any track type other than "Password", including "None", compares names.
            Dim blnRt As Boolean = False
            Dim i As Integer = 0

            With objTrackDataCollection
                For i = 0 To .Count - 1
                    'Track情報
                    With .Item(i)
                        ' The skip is by position and not by object, so the caller must pass the
                        ' candidate's own index. Otherwise the candidate matches itself.
                        If i = intListIndex OrElse .IsDeleted Then
                            'Noop
                        Else
                            If strTrackType = "Password" Then
                                ' Only the stored row is tested for an empty value, and an empty
                                ' stored value never counts as a match. For example, stored "abc"
                                ' against candidate "abc" is a duplicate, while stored "" against
                                ' candidate "" is not. The name branch below follows the same
                                ' rule.
                                If Not .TrackSetting.TrackPassword = "" Then
                                    If .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                        blnRt = True
                                        Exit For
                                    End If
                                Else
                                    'noop
                                End If
                            Else
                                If Not .TrackSetting.TrackName = "" Then
                                    If .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                        blnRt = True
                                        Exit For
                                    End If
                                Else
                                    'Noop
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            ' An empty collection, or one where every row is skipped, returns False.
            Return blnRt
        End Function
#End Region
#Region "Authenticationに定義されている情報をカウントする"
        ''' <summary>
        ''' Authenticationに定義されているユーザー情報をカウントする
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <param name="intMaxCount"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            'read onlyの値取得
            intMaxCount = CTrack.GetMaxCount(objAuthentication)

            '初期化
            intEntryCount = 0
            ' The ByRef counters are reset because they may arrive holding the caller's values.
            ' The max count is fetched first because the empty count is derived from it after the
            ' loop.
            intEmptyCount = 0
            intErrorCount = 0

            ' Empty equals max minus (entries + errors). For example, max 100, 30 entries and 2
            ' errors give 68. Nothing clamps the result at zero, so a collection holding more rows
            ' than the max yields a negative empty count.
            For Each objTrackInfo As CTrackInfo In objAuthentication.TrackCollection
                With objTrackInfo
                    '未設定データ以外をカウント
                    If .IsEntry = True Then intEntryCount += 1
                    If .IsError = True Then intErrorCount += 1
                End With
            Next

            '未設定データをカウント
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub
#End Region
#Region "MAX数取得"
        ''' <summary>
        ''' Trackの最大数を返す
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns>Trackの最大数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            ' Four cases. Both modes "None" gives 0. Auth "None" with tracking on gives the
            ' device's full MaxEntry. Track "None" gives 0. When both are on, the slots already
            ' given to authenticated users are subtracted.
            Dim intMaxCount As Integer = 0

            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = CType(objAuthentication.AuthCapability.MaxEntry, Integer)
                ElseIf .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                Else
                    Dim intAssignedAuthUser As Integer = CType(.AuthMode.AssignedAuthUser, Integer)
                    Dim intMaxEntry As Integer = CType(objAuthentication.AuthCapability.MaxEntry, Integer)
                    ' For example, MaxEntry 1000 with 200 assigned auth users leaves 800 track
                    ' slots. Each CType raises an exception if its value cannot convert to
                    ' Integer.
                    intMaxCount = intMaxEntry - intAssignedAuthUser
                End If
            End With

            Return intMaxCount
        End Function
#End Region
#Region "Check if the Data is Edited"
        ''' <summary>
        ''' Check if the Data is edited 
        ''' </summary>
        ''' <param name="objTrackCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            ' Delegates entirely to the collection's own IsEdited.
            Return objTrackCollection.IsEdited
        End Function
#End Region
#Region "Check if the Data is Error"
        ''' <summary>
        ''' Check if the Data is Error 
        ''' </summary>
        ''' <param name="objTrackCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            ' Delegates entirely to the collection's own IsError.
            Return objTrackCollection.IsError
        End Function
#End Region
#Region "各種コレクション操作"
        ''' <summary>
        ''' TrackのDataコピーを行う
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal objToData As CTrackInfoCollection, _
                                         ByVal blnDoEnableInit As Boolean) As Integer
            ' For each source row, builds a new CTrackInfo marked Appended, converts the source
            ' settings into it and appends it to objToData. Existing rows in objToData are kept.
            ' The return value is the number of rows added, which equals objFromData.Count.
            Dim intDataCount As Integer = 0

            For intLoop As Integer = 0 To objFromData.Count - 1
                Dim objTrackInfo As New CTrackInfo
                objTrackInfo.EditFlag = EEditFlag.Appended

                ' Convert設定
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertTrackSetting(objFromData.Item(intLoop).TrackSetting, _
                                                   objTrackInfo.TrackSetting)

                ' When requested, black-and-white print, color print and color send are switched
                ' on for every new row. Otherwise the converted permission values stay as they
                ' are.
                If blnDoEnableInit Then
                    With objTrackInfo.TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If

                objToData.Add(objTrackInfo)
                intDataCount += 1
            Next

            Return intDataCount
        End Function
        Public Shared Function AuthTrack(ByVal objFromData As CTrackInfoCollection, _
                                         ByVal objToData As CTrackInfoCollection, _
                                         ByVal blnDoEnableInit As Boolean) As Integer
            ' Unlike the conversion overload, this adds the source objects themselves to
            ' objToData. The EditFlag, permission and counter changes below are therefore also
            ' seen through objFromData.
            Dim intDataCount As Integer = 0

            For intLoop As Integer = 0 To objFromData.Count - 1
                objFromData.Item(intLoop).EditFlag = EEditFlag.Appended

                ' The two branches are exclusive. True enables the three permissions and keeps the
                ' counters, while False zeroes every counter list and keeps the permissions as
                ' they are.
                If blnDoEnableInit Then
                    With objFromData.Item(intLoop).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                Else
                    With objFromData.Item(intLoop).TrackCounter
                        Dim objCounter As CTypeCounter
                        '--Copy Counter
                        For Each objCounter In .CopyCounterList
                            ' Counter values are held as text, so the reset writes the string "0".
                            objCounter.Count = "0"
                        Next
                        '--Print Counter
                        For Each objCounter In .PrintCounterList
                            objCounter.Count = "0"
                        Next
                        '--Output Scan/Fax Counter
                        For Each objCounter In .ScanFaxCounterList
                            objCounter.Count = "0"
                        Next
                        '--Total Page Counter
                        For Each objCounter In .TotalCounterList
                            objCounter.Count = "0"
                        Next
                        '--X Counter
                        For Each objCounter In .TotalSizeCounterList
                            objCounter.Count = "0"
                        Next
                    End With
                End If

                objToData.Add(objFromData.Item(intLoop))
                intDataCount += 1
            Next

            Return intDataCount
        End Function
#End Region
#Region "Providing the Value"
        ''' <summary>
        ''' Check Empty Count
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            ' Wraps DataCount and returns only its derived empty count; the max, entry and error
            ' counts are discarded.
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer
            Dim intMaxCount As Integer

            Call DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function
#End Region
#Region "Create List Objects"
        ''' <summary>
        ''' Builds the column set in display order: 11 columns in password mode and 10 otherwise. In
        ''' password mode a password column comes after Status, and the name column is labelled with
        ''' the track-info resource. Otherwise only the name column appears, labelled as the track
        ''' name.
        ''' </summary>
        Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean) As CListView.CListColumnCollection
            Dim objColumns As New CListView.CListColumnCollection
            With objColumns
                'Strings Resource
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                If isTrackTypePassword Then
                    .Add(New CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))

                    .Add(New CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))
                Else
                    .Add(New CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
            End With

            Return objColumns
        End Function
        ''' <summary>
        ''' ListView.Clear removes both the items and the columns. Each column then adds itself to
        ''' the view in collection order, so any rows must be filled again afterwards.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                Dim objColumn As CListView.CListColumn
                For Each objColumn In objListColumnCollection
                    With objColumn
                        .AddColumn(lstView.Columns)
                    End With
                Next
            End With
        End Sub
#End Region
#Region "Track Validator"
        ''' <summary>
        ''' バリデート確認
        ''' </summary>
        ''' <param name="objTrackInfo">Track情報</param>
        ''' <param name="objSecurity">セキュリティー設定</param>
        ''' <returns>
        ''' passwordAgreementの設定とパスワードが一致する。
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As CTrackInfo, ByVal objSecurity As CSecurity) As Boolean
            'セキュリティー設定がパスワードレベルに依存している
            Dim PasswordAgreement As Boolean = False
            ' The password rule applies when either the high security level or password agreement
            ' is set. Otherwise any password passes.
            If objSecurity.IsSerurityLevelHigh = True OrElse objSecurity.IsPasswordAgreement = True Then
                PasswordAgreement = True
            End If

            'パスワードががセキュリティーレベル設定とユーザー設定が一致
            If PasswordAgreement = True Then
                Dim PasswordData As String = objTrackInfo.TrackSetting.TrackPassword
                ' This applies whatever the track type. With the rule active, an empty track
                ' password fails on length, so even name-mode tracks need a valid password.
                Return PasswordAgreementOk(PasswordData)
            End If

            Return True
        End Function
        ''' <summary>
        ''' passwordがpasswordAgreementと一致するか？
        ''' </summary>
        ''' <param name="_Password">パスワード</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            ' Rejects Nothing, anything shorter than 8 characters, and any string made of one
            ' repeated character. For example, "abc" fails on length, "aaaaaaaa" fails as all the
            ' same, and "aaaaaaab" passes.
            If _Password Is Nothing Then 'Passwordがnull
                Return False 'error 
            End If

            '８文字上ないいます
            If _Password.Length < 8 Then
                Return False
            End If

            '全部同じ
            Dim c As Char = _Password.Chars(0) 'first character
            If _Password.Equals(New String(c, _Password.Length)) Then
                Return False
            End If

            Return True
        End Function
#End Region

#Region "Clip Data To Device Info"
        ''' <summary>
        ''' 貼付可能データをデバイスのデータに変換する
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo"></param>
        ''' <param name="objClipTrackCollection"></param>
        ''' <param name="objMyDeviceInfo"></param>
        ''' <param name="objMyDeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipTrackCollection As CTrackInfoCollection, _
                                                  ByVal objMyDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CTrackInfoCollection
            ' Keeps only clipboard rows that do not duplicate a live row in this device's
            ' collection, using the device's own track type; -1 means no row is skipped. Clipboard
            ' rows are not checked against each other, so two equal clipboard rows can both be
            ' returned.
            Dim objPasteCollection As New CTrackInfoCollection
            For Each objClipTrackInfo As CTrackInfo In objClipTrackCollection
                If Not CTrack.IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                    ' A fresh object is built rather than adding the clipboard row, so later edits
                    ' to pasted rows do not reach the clipboard collection.
                    Dim objPasteTrackInfo As CTrackInfo = CTrack.PasteItem(objClipTrackInfo)
                    CTrack.InitLimitValue(objPasteTrackInfo.TrackSetting)
                    If objPasteTrackInfo IsNot Nothing Then
                        objPasteCollection.Add(objPasteTrackInfo)
                    End If
                End If
            Next

            Return objPasteCollection
        End Function
        ''' <summary>
        ''' Creates a new CTrackInfo holding a Copy of the settings. From the counter it carries
        ''' over only TrackID and TrackType, so other counter values stay as a new CTrackInfo holds
        ''' them. EditFlag and ExecuteCounterClear are taken from the clipboard row.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As CTrackInfo) As CTrackInfo
            Dim objPasteTrackInfo As New CTrackInfo

            With objPasteTrackInfo
                .TrackSetting = objClipTrackInfo.TrackSetting.Copy

                With .TrackCounter
                    '--Track ID
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    '--Track Type
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With

                .EditFlag = objClipTrackInfo.EditFlag
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
            End With

            Return objPasteTrackInfo
        End Function
#End Region

#Region "TrackにInitLimitValueをする"
        ''' <summary>
        ''' 制限値がOFFの場合0を設定する
        ''' </summary>
        ''' <param name="objTrackSetting">Track情報の設定</param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As CTrackSetting)
            ' Each of the four limits whose switch is off gets "0", and limits that are switched
            ' on keep their value. The settings object is changed in place.
            With objTrackSetting
                '制限値がOFFの場合に0を設定する
                If Not .TotalPrint.IsLimitOn Then
                    .TotalPrint.Limit = "0"
                End If
                If Not .ColorPrint.IsLimitOn Then
                    .ColorPrint.Limit = "0"
                End If
                If Not .BwPrint.IsLimitOn Then
                    .BwPrint.Limit = "0"
                End If
                If Not .BoxNumberLimit.IsLimitOn Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub
#End Region

#Region "Set Default Value"
        ''' <summary>
        ''' Track の設定を補正する
        ''' </summary>
        ''' <param name="objTruck">Track情報</param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As CTrackInfoCollection)
            ' Replaces any non-numeric limit text with "0" whether or not the limit is switched
            ' on. For example, "abc" becomes "0", while "150", and decimal text such as "1.5",
            ' pass IsNumeric and are kept.
            For Each objTrack As CTrackInfo In objTruck
                ' A Nothing element ends the whole method, so rows after it are not corrected.
                If objTrack Is Nothing Then Exit Sub

                With objTrack.TrackSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                    If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                    If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"
                End With
            Next
        End Sub
#End Region

#Region "Trackを使用しているボックス個数を取得する"
        ''' <summary>
        ''' Trackに設定されているボックスの数量を取得する
        ''' </summary>
        ''' <param name="strTrackID">Track ID</param>
        ''' <param name="objUserBoxList">ユーザーBox一覧</param>
        ''' <returns>数量</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As CUserBoxList) As Integer
            ' Counts boxes whose attribute is Group, GroupAndPrivate or GroupAndPublic and whose
            ' TrackID equals strTrackID. For example, a Group box and a GroupAndPublic box with
            ' that ID give 2, while a box with any other attribute is never counted. The ID
            ' comparison is exact string equality.
            Dim intCount As Integer = 0

            For Each objBox As CBoxInfo In objUserBoxList
                With objBox
                    If (.ComInf.BoxAttribute.Attribute = "Group" _
                    Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" _
                    Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic") _
                    AndAlso _
                    .TrackID = strTrackID Then
                        intCount += 1
                    End If
                End With
            Next
            Return intCount
        End Function
#End Region
    End Class
End Namespace
