' Shared helpers for the track list of a device's user-authentication settings: they validate
' entries, detect duplicate names or passwords, count free slots, copy track data into display
' collections, build list view columns and prepare clipboard entries for pasting. Validation
' starts in AllValidator or ImportDataValidator, which zero switched-off limits and then call
' Validator. Validator runs the required-field check, then the password-agreement check
' (SecurityValidator, then PasswordAgreementOk), then IsDuplicate, in that order. Results are kept
' on each entry's EditFlag and in the shared Define.Validater error item, not in returned values.
' GetEmptyCount goes through DataCount, which takes its ceiling from GetMaxCount.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth

Namespace Utility
    ''' <summary>
    ''' Track情報を補助的に操作するクラスです.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Indices 0 to 11 identify the track list view's subitems. CreateListColumns passes each
        ''' one as the first argument of a column, but adds the columns in an order that differs
        ''' from these numbers: in password mode the password column, 9, comes right after status.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE = 0                  'Status
        Public Const SUBITEM_NAME = 1                       '名称
        Public Const SUBITEM_PRINT_ENABLED = 2              '印刷機能
        Public Const SUBITEM_ENABLED_COLOR_PRINT = 3        'カラープリント許可
        Public Const SUBITEM_ENABLED_BW_PRINT = 4           'モノクロプリント許可
        ''' <summary>
        ''' Despite its name, CreateListColumns pairs this index with the EnableColorSend resource,
        ''' which matches the ColorSend.IsSend flag set elsewhere in this class.
        ''' </summary>
        Public Const SUBITEM_ENABLED_BW_SEND = 5            'カラー送信許可
        Public Const SUBITEM_TOTAL_LIMIT = 6                'トータル枚数制限
        Public Const SUBITEM_COLOR_LIMIT_MANAGE = 7         'カラープリント枚数制限
        Public Const SUBITEM_BW_LIMIT_MANAGE = 8            'モノクロプリント枚数制限
        Public Const SUBITEM_PASSWORD = 9                   'パスワード
        Public Const SUBITEM_BOX_LIMIT_MANAGE = 10          'BOX制限
        Public Const SUBITEM_ACCOUNT_STOP = 11              'Account Stop

#Region "1.Varidate Method"
        ''' <summary>
        ''' 新規追加時の入力データの整合性をチェックします.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                         ByVal objSecurity As CSecurity, _
                                         ByRef objTrackInfo As CTrackInfo, _
                                         ByVal intListIndex As Integer, _
                                         ByVal objTrackCollection As CTrackInfoCollection, ByRef strErrorResource As String) As Boolean

            ' エラー時のリソース
            strErrorResource = ""

            ' 必須チェック
            If (Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting)) Then
                ' The required check failed, so the entry is marked as an error. The resource key
                ' is built from the status and format pattern that Define.Validater kept from the
                ' Execute call just above, so it must be read before any other validation runs.
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' Password同意書チェック
            If SecurityValidator(objTrackInfo, objSecurity) = False Then
                ' Password agreement failed. The shared error item is pointed at the password
                ' field before returning, and the duplicate check is skipped.
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            ' 重複チェック
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
                ' Duplicates get their own flag, OnErrorDuplicate, rather than OnError. The field
                ' blamed follows the same track type that IsDuplicate compared on: the password
                ' field when TrackType is Password, otherwise the name field.
                objTrackInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If

                Return False
            End If

            ' Success leaves EditFlag unchanged and strErrorResource empty; AllValidator sets the
            ' final flag itself.
            Return True
        End Function

        ''' <summary>
        ''' Validates imported entries: only those flagged Appended are checked, each after its
        ''' switched-off limits are zeroed. The Boolean result and error resource from Validator are
        ''' discarded, so the outcome lives only in each entry's EditFlag.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                        ByVal objSecurity As CSecurity, _
                                        ByVal objTrackCollection As CTrackInfoCollection)

            Dim objTrackInfo As CTrackInfo
            Dim strErrorResource As String = ""
            ' Position of the current entry in the collection, passed to Validator so IsDuplicate
            ' skips comparing the entry with itself.
            Dim intListIndex As Integer = 0

            For Each objTrackInfo In objTrackCollection
                Select Case objTrackInfo.EditFlag

                    Case CEnumDefine.EEditFlag.Appended

                        'Trackのvalidateチェックの場合、必須チェック（例外処理）の前に制限項目は初期化しておく必要がある
                        If objTrackInfo IsNot Nothing Then
                            With objTrackInfo
                                Dim objTrackSetting As Parameter.CTrackSetting = .TrackSetting
                                InitLimitValue(objTrackSetting)
                                .TrackSetting = objTrackSetting
                            End With
                        End If

                        Validator(objAuthSetting, objSecurity, objTrackInfo, intListIndex, objTrackCollection, strErrorResource)
                End Select
                ' Incremented for every entry, not only Appended ones, so it keeps matching the
                ' entry's real index; the third item has index 2 even when the first two were not
                ' validated.
                intListIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' Trackタブの設定に関する入力データの整合性をチェックします.
        ''' </summary>
        ''' <param name="objSecurity">キーオペレータ設定</param>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As CSecurity, _
                                       ByVal objTrackCollection As CTrackInfoCollection, _
                                       ByVal objOriginalTrackCollection As CTrackInfoCollection)

            ' Re-validates the whole list. Each non-null entry has its switched-off limits zeroed,
            ' and each entry not flagged Deleted goes through Validator. objList refers to the
            ' same collection as objTrackCollection, so flag changes reach the caller and are seen
            ' by later IsDuplicate calls in this loop.
            Dim intIndex As Integer
            Dim strErrorResource As String = ""
            Dim objList As CTrackInfoCollection
            intIndex = 0

            'AllValidatorは、CreateForm 中でも不整合な情報でValidatorチェックの上でPanelLoadされることがある.その際Limit設定の初期化が行われないため
            '不整合なTrack情報では例外が発生する
            '例外処理を行うための、Limitの初期化処理
            objList = objTrackCollection

            For intIndex = 0 To objList.Count() - 1 Step 1

                ' Limits are reset before the Deleted check below, so deleted entries are
                ' normalised as well.
                If (objList(intIndex) IsNot Nothing) Then
                    With objList.Item(intIndex)
                        Dim objTrackSetting As Parameter.CTrackSetting = .TrackSetting
                        InitLimitValue(objTrackSetting)
                        .TrackSetting = objTrackSetting
                    End With
                End If


                'Item(intIndex)==CEnumDefine.EEditFlag.DEL  は 【次の比較】で常にTrueのため、必須チェックが未実施 暫定対応
                If (objList(intIndex).EditFlag <> CEnumDefine.EEditFlag.Deleted) Then

                    ' Only a passing entry gets its flag recomputed; a failing one keeps the
                    ' OnError or OnErrorDuplicate flag that Validator set.
                    If (Validator(objAuthSetting, objSecurity, objList(intIndex), intIndex, objTrackCollection, strErrorResource) = True) Then

                        ' Entries are matched to the original list by position. With 3 original
                        ' entries, indices 0 to 2 become Registered when Equals reports them
                        ' unchanged and Modified otherwise, while index 3 and beyond become
                        ' Appended.
                        If intIndex <= objOriginalTrackCollection.Count() - 1 Then
                            If objList(intIndex).Equals(objOriginalTrackCollection(intIndex)) Then
                                objList(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered
                            Else
                                objList(intIndex).EditFlag = CEnumDefine.EEditFlag.Modified
                            End If
                        Else
                            objList(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended
                        End If
                    End If
                End If
            Next        ' intIndex
        End Sub
#End Region

#Region "2.Duplicate Method"
        ''' <summary>
        ''' 重複エラー判定を行います.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As CTrackInfo, _
                                        ByVal intListIndex As Integer, _
                                        ByVal objTrackDataCollection As CTrackInfoCollection, _
                                        ByVal strTrackType As String) As Boolean
            ' Returns True as soon as another live entry shares the compared value: the password
            ' when strTrackType is Password, otherwise the name. The entry at intListIndex is
            ' skipped so an entry is not matched against itself; passing -1 compares against every
            ' entry.
            Dim ret As Boolean = False
            Dim i As Integer

            With objTrackDataCollection
                For i = 0 To .Count() - 1 Step 1
                    Dim objData As CTrackInfo = .Item(i)

                    ' Deleted entries are ignored, so a deleted entry's name or password can be
                    ' reused by another entry.
                    If i <> intListIndex AndAlso Not objData.IsDeleted Then
                        If strTrackType = "Password" Then
                            ' An empty value on the other entry never counts as a match, so any
                            ' number of entries may leave the password blank; the name branch
                            ' below behaves the same way.
                            If (objData.TrackSetting.TrackPassword <> "") AndAlso (objData.TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword) Then
                                ret = True
                                Exit For
                            End If
                        Else
                            If (objData.TrackSetting.TrackName <> "") AndAlso (objData.TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName) Then
                                ret = True
                                Exit For
                            End If
                        End If

                    End If
                Next    ' For i
            End With
            Return ret
        End Function
#End Region

#Region "3.Data Count Util"
        ''' <summary>
        ''' データの件数取得に関する値を設定します.
        ''' </summary>
        ''' <param name="objAuthentication">認証情報</param>
        ''' <param name="intEntryCount">追加済み</param>
        ''' <param name="intEmptyCount">未登録</param>
        ''' <param name="intErrorCount">エラー</param>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, _
                                ByRef intMaxCount As Integer, _
                                ByRef intEntryCount As Integer, _
                                ByRef intEmptyCount As Integer, _
                                ByRef intErrorCount As Integer)

            ' Counts entries and errors over the whole TrackCollection; one entry adds to both
            ' counters when IsEntry and IsError are both True.
            intMaxCount = CTrack.GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objTrackInfo As CTrackInfo In objAuthentication.TrackCollection

                With objTrackInfo

                    If .IsEntry() Then intEntryCount += 1
                    If .IsError Then intErrorCount += 1

                End With
            Next
            ' Empty slots are what remains of the maximum: with a maximum of 100, 30 entries and 2
            ' errors, 100 - (30 + 2) = 68. No lower bound is applied to the result.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub
#End Region

#Region "4.Get Method"

        ''' <summary>
        ''' Track可能数を取得します.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            ' Track slots depend on the two modes: none when tracking is off, the device's full
            ' MaxEntry when tracking is on but authentication is off, and otherwise MaxEntry minus
            ' the slots assigned to authenticated users, for example 1000 - 200 = 800.
            Dim intMaxEntry As Integer
            Dim intNumber As Integer

            With objAuthentication.AuthSetting
                If (.AuthMode.AuthType = "None") AndAlso (.TrackMode.TrackType = "None") Then
                    Return 0
                ElseIf (.AuthMode.AuthType = "None") Then
                    Return objAuthentication.AuthCapability.MaxEntry
                ElseIf (.TrackMode.TrackType = "None") Then
                    Return 0
                Else
                    intNumber = .AuthMode.AssignedAuthUser
                    intMaxEntry = objAuthentication.AuthCapability.MaxEntry
                    Return intMaxEntry - intNumber
                End If
            End With
        End Function

#End Region

#Region "5.Check Method"
        ''' <summary>
        ''' データが編集モードのものがあればTrueを返します.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            ' Delegates to the collection, which decides what counts as edited.
            Return objTrackCollection.IsEdited
        End Function

        ''' <summary>
        ''' データがエラーのものがあればtrueを返します.
        ''' </summary>
        Public Shared Function IsError(ByVal objTrackCollection As CTrackInfoCollection) As Boolean
            ' Delegates to the collection's own error check.
            Return objTrackCollection.IsError()
        End Function

#End Region

#Region "6.Setting Method"
        ''' <summary>
        ''' 認証データより,表示データへ値をコピーします.
        ''' </summary>
        ''' <param name="blnDoEnableInit">最大数までの未登録枠を作成する場合はTrueを指定します.</param>
        Public Overloads Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal objToData As CTrackInfoCollection, _
                                           ByVal blnDoEnableInit As Boolean) As Integer
            ' Converts each v2 entry into a new CTrackInfo flagged Appended, using the V20toV42
            ' track-setting converter, and adds a copy of it to objToData. The return value is the
            ' number of source entries, so an empty source returns 0 and adds nothing.
            Dim cnt As Integer = 0
            Dim i As Integer

            For i = 0 To objFromData.Count - 1 Step 1
                Dim objData As New CTrackInfo

                With objData
                    .EditFlag = CEnumDefine.EEditFlag.Appended
                    ' TrackSetting
                    DataConvertV42.UnityToUnity.V20toV42.UserAuth.CTrack.ConvertTrackSetting(objFromData(i).TrackSetting, .TrackSetting)

                    'プリント機能をONに
                    If blnDoEnableInit = True Then
                        ' With blnDoEnableInit, black-and-white print, color print and color send
                        ' are switched on for every converted entry, overriding the converted
                        ' values.
                        With .TrackSetting
                            .BwPrint.IsPrint = True
                            .ColorPrint.IsPrint = True
                            .ColorSend.IsSend = True
                        End With
                    End If

                    ' データ追加
                    objToData.Add(.Copy)
                End With

                ' カウントアップ
                cnt = cnt + 1

            Next
            Return cnt
        End Function

        ''' <summary>
        ''' Same-version overload: the source entries themselves are flagged Appended and changed
        ''' before being added to objToData, so the caller's source collection is altered too. It
        ''' returns the number of entries processed.
        ''' </summary>
        Public Overloads Shared Function AuthTrack(ByVal objFromData As CTrackInfoCollection, _
                                                  ByVal objToData As CTrackInfoCollection, _
                                                  ByVal blnDoEnableInit As Boolean) As Integer
            Dim intCnt As Integer = 0
            Dim intIdx As Integer
            Dim objTypeCounter As Parameter.CTypeCounter

            ' Trackの数設定
            For intIdx = 0 To objFromData.Count - 1 Step 1
                objFromData(intIdx).EditFlag = CEnumDefine.EEditFlag.Appended

                'プリント機能をONに
                If blnDoEnableInit = True Then
                    With objFromData.Item(intIdx).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                Else
                    ' Without blnDoEnableInit, every counter in the copy, print, scan/fax, total
                    ' and total-size lists is reset to the text "0" instead of the print functions
                    ' being switched on.
                    With objFromData.Item(intIdx).TrackCounter
                        ' コピー
                        For Each objTypeCounter In .CopyCounterList
                            objTypeCounter.Count = "0"
                        Next
                        ' プリント
                        For Each objTypeCounter In .PrintCounterList
                            objTypeCounter.Count = "0"
                        Next
                        ' FAX
                        For Each objTypeCounter In .ScanFaxCounterList
                            objTypeCounter.Count = "0"
                        Next
                        ' トータル
                        For Each objTypeCounter In .TotalCounterList
                            objTypeCounter.Count = "0"
                        Next
                        ' データ総量
                        For Each objTypeCounter In .TotalSizeCounterList
                            objTypeCounter.Count = "0"
                        Next
                    End With
                End If

                ' The source entry is added as it stands after the changes above.
                objToData.Add(objFromData(intIdx))

                ' カウントアップ
                intCnt = intCnt + 1

            Next

            Return intCnt
        End Function

        ''' <summary>
        ''' Runs DataCount and returns only its empty-slot figure, discarding the other three
        ''' outputs.
        ''' </summary>
        Public Overloads Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer

            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer

            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount

        End Function
#End Region

#Region "7.Other Method"
        '----------------------------------------------------------------------------------------------------------------
        '   Method      ：CreateListColumns
        '   Description ：カラムコレクションの生成します.
        '   Returns     ：生成されたカラムコレクション
        '----------------------------------------------------------------------------------------------------------------
        Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean) As MainControl.CListView.CListColumnCollection

            ' Builds the column set for the track list. In password mode a password column follows
            ' status and the name column takes the TrackInfo label; otherwise a single name column
            ' uses the TrackName label. This gives 12 columns in password mode and 11 otherwise.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                If isTrackTypePassword Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))
                Else
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
            End With

            Return objListColumnCollection
        End Function

        '----------------------------------------------------------------------------------------------------------------
        '   Method      ：ResetListColumns 
        '   Description ：カラムコレクションを元にListViewのフォーマットを変更します.
        '   Arguments   ：ByVal objListColumnCollection As CListColumnCollection．カラムコレクション
        '　　　　　　　：ByVal lstView As ListView．リストビューオブジェクト
        '----------------------------------------------------------------------------------------------------------------
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

            ' ListView.Clear removes both items and columns, so the view is emptied before each
            ' column adds itself to Columns in the collection's order; rows have to be loaded
            ' again afterwards.
            Dim objListColumn As MainControl.CListView.CListColumn

            With lstView
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' パスワード同意書OKチェック
        ''' </summary>
        ''' <param name="objTrackInfo">Track情報設定</param>
        ''' <param name="objSecurity">キーオペレータ設定</param>
        ''' <returns>パスワード同意書OK/NG</returns>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As CTrackInfo, _
                                                 ByVal objSecurity As CSecurity) As Boolean
            ' セキュリティーチェック
            If objSecurity.IsSerurityLevelHigh = True OrElse _
                objSecurity.IsPasswordAgreement = True Then

                ' The password is checked only when the security level is high or the password
                ' agreement is enabled; otherwise any password, an empty one included, passes.
                Dim strPassword As String = objTrackInfo.TrackSetting.TrackPassword

                ' パスワード同意書OK/NG
                If PasswordAgreementOk(strPassword) = False Then
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' パスワード同意書OK
        ''' </summary>
        ''' <param name="_Password">ユーザーパスワード</param>
        ''' <returns>パスワード同意書OK/NG</returns>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            ' パスワードがnullの場合
            If _Password Is Nothing Then
                ' A Nothing password fails the agreement, which also keeps the Length and Chars
                ' calls below from being reached.
                Return False
            End If

            ' パスワードが8文字未満の場合
            If _Password.Length < 8 Then
                ' Eight characters are the minimum, so "abcdefg" (7) fails. This check also keeps
                ' Chars(0) below from being reached for an empty string.
                Return False
            End If

            ' パスワードがすべて同じ場合
            Dim _AllSamePassword As String = New String(_Password.Chars(0), _Password.Length)
            ' The comparison string repeats the first character to the full length, so equality
            ' means every character is the same: "aaaaaaaa" fails while "aaaaaaab" passes.
            If _Password.Equals(_AllSamePassword) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Picks the clipboard entries that can be pasted into this device. Each is checked against
        ''' the device's own TrackCollection with index -1, so no entry is skipped, using the
        ''' device's track type. Non-duplicates are rebuilt through PasteItem, have switched-off
        ''' limits zeroed and go into a new collection; the device's collection is not changed here.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipTrackCollection As CTrackInfoCollection, _
                                                  ByVal objMyDeviceInfo As DataObjectV42.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CTrackInfoCollection

            Dim objTrackCollection As New CTrackInfoCollection
            Dim objNewTrackInfo As CTrackInfo

            For Each objTrackInfo As CTrackInfo In objClipTrackCollection

                If IsDuplicate(objTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) = False Then

                    objNewTrackInfo = PasteItem(objTrackInfo)
                    With objNewTrackInfo
                        Dim trackSetting As Parameter.CTrackSetting = .TrackSetting
                        InitLimitValue(trackSetting)
                        .TrackSetting = trackSetting
                    End With

                    If objNewTrackInfo IsNot Nothing Then
                        objTrackCollection.Add(objNewTrackInfo)
                    End If
                End If
            Next

            Return objTrackCollection
        End Function

        ''' <summary>
        ''' Builds a fresh entry from a clipboard entry: the settings are copied with Copy, only
        ''' TrackID and TrackType are carried over from the counter, and EditFlag and
        ''' ExecuteCounterClear keep their clipboard values. All other counter values stay as a new
        ''' CTrackInfo sets them.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As CTrackInfo) As CTrackInfo

            Dim objTrackInfo As New CTrackInfo

            With objTrackInfo
                .TrackSetting = objClipTrackInfo.TrackSetting.Copy

                With .TrackCounter
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With
                .EditFlag = objClipTrackInfo.EditFlag
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
            End With

            Return objTrackInfo
        End Function

        ''' <summary>
        ''' Sets the limit text to "0" for each of the total, color, black-and-white and box-number
        ''' limits whose IsLimitOn is False; limits that are switched on keep their values for
        ''' validation. Callers read TrackSetting into a local, pass it ByRef and assign it back, so
        ''' the result is written through the TrackSetting property.
        ''' </summary>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As Parameter.CTrackSetting)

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
        ''' Replaces any non-numeric limit text, an empty string included, with "0" whether or not
        ''' the limit is switched on, so "abc" becomes "0" and "12" is kept. The first Nothing entry
        ''' ends the whole routine, leaving later entries as they were.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objTruck As CTrackInfoCollection)
            For Each objTrackInfo As CTrackInfo In objTruck
                If objTrackInfo Is Nothing Then Exit Sub

                With objTrackInfo
                    With .TrackSetting
                        If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                        If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                        If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                        If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"
                    End With
                End With
            Next
        End Sub

        ''' <summary>
        ''' ボックスアサインされているトラックの数を調べる
        ''' </summary>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Box.CUserBoxList) As Integer
            ' Counts boxes assigned to strTrackID whose attribute is Group, GroupAndPrivate or
            ' GroupAndPublic; other attributes are ignored. For three boxes on the track with
            ' attributes Group, Private and GroupAndPublic, the result is 2, and an empty box list
            ' returns 0.
            Dim count As Integer = 0

            For Each objBoxInfo As Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If (.ComInf.BoxAttribute.Attribute = "Group" Or _
                        .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or _
                        .ComInf.BoxAttribute.Attribute = "GroupAndPublic") AndAlso _
                        .TrackID = strTrackID Then

                        count += 1
                    End If
                End With
            Next

            Return count
        End Function
#End Region

    End Class

End Namespace
