' Shared helpers for track records: they validate each record, set its edit flag, work out how
' many more records fit, bring in records from older-format collections, build the list-view
' columns, filter clipboard data for pasting, and normalise limit values. ImportDataValidator and
' AllValidator loop over a collection and pass each record through InitLimitValue and then
' Validator. Validator runs three checks in a fixed order (field format, password policy,
' duplicates) and stops at the first failure, setting the record's EditFlag, an error resource key
' and Define.Validater's error item. DataCount and GetEmptyCount depend on GetMaxCount for
' capacity. The SUBITEM constants are the column identifiers used by CreateListColumns.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace Utility
''' <summary>
''' Every member is Shared, so the class keeps no instance state; its only side effects are on the
''' objects passed in and on Define.Validater's error fields.
''' </summary>
Public Class CTrack

    '定数定義
    ' ListItem(SubItem)定数（タブキー順に記述する事）  
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NAME As Integer = 1
    Public Const SUBITEM_PRINT_ENABLED As Integer = 2
    Public Const SUBITEM_ENABLED_COPY As Integer = 3
    Public Const SUBITEM_ENABLED_SCAN As Integer = 4
    Public Const SUBITEM_ENABLED_FAX As Integer = 5
    Public Const SUBITEM_ENABLED_PRINT As Integer = 6
    Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 7
    Public Const SUBITEM_TOTAL_LIMIT As Integer = 8
    Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 9
    Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 10
    Public Const SUBITEM_PASSWORD As Integer = 11
    Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 12
    Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 13
    Public Const SUBITEM_ACCOUNT_STOP As Integer = 14

#Region "パラメータチェック処理(デフォルト値の設定は、メインコントロールのConvert処理で行っている)"


    ''' <summary> 
    ''' Trackデータ チェック処理  
    ''' </summary> 
    ''' <param name="objAuthSetting">認証設定情報</param> 
    ''' <param name="objSecurity">セキュリティー設定情報</param> 
    ''' <param name="objTrackInfo">Trackデータ情報</param> 
    ''' <param name="intListIndex">リストインデックス</param> 
    ''' <param name="objTrackCollection">Trackデータ情報一覧</param> 
    ''' <param name="strErrorResource">エラーリソース値</param> 
    ''' <returns>True：OK Else：NG</returns> 
    ''' <remarks></remarks> 
    Public Shared Function Validator(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                         ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                         ByRef objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo, _
                         ByVal intListIndex As Integer, _
                         ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                         ByRef strErrorResource As String _
                         ) As Boolean

        ' Cleared at the start so that a True result always leaves an empty key, even when a
        ' caller reuses the same variable across records.
        strErrorResource = ""

        ' パラメータチェック(if-then-elseネストを深くすると可読性が低くなるのでしない)
        If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then
            ' The first check validates the fields against the auth settings. On failure, the
            ' resource key is built from the ErrorStatus and format pattern that this Execute call
            ' left on Define.Validater.
            objTrackInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        ' セキュリティーチェック
        If Not SecurityValidator(objTrackInfo, objSecurity) Then
            ' A password-policy failure marks the password field as the failing item and returns a
            ' fixed resource key, not one built by CValidateError.
            Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword ' パスワード
            objTrackInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
            strErrorResource = "Error_PasswordAgreement_Variable"
            Return False
        End If

        ' Trackデータ重複チェック
        If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then
            ' Duplicates get OnErrorDuplicate instead of OnError. This check runs only after the
            ' format and password checks pass, so a record that has both a bad password and a
            ' duplicate reports the password error.
            objTrackInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Uses the same rule as IsDuplicate: "Password" mode compares passwords, and any other
            ' track type, "None" included, compares names. The error item and resource key follow
            ' that choice.
            If objAuthSetting.TrackMode.TrackType = "Password" Then
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword  ' パスワード
                strErrorResource = "ValidateError_PasswordDuplicated"
            Else
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName  ' Track名
                strErrorResource = "ValidateError_TrackNameDuplicated"
            End If
            Return False
        End If

        ' On success EditFlag is left as it was; AllValidator sets the final flag itself after a
        ' True result.
        Return True

    End Function

    ''' <summary> 
    ''' インポートデータチェック処理
    ''' </summary> 
    ''' <param name="objAuthSetting">認証設定情報</param>
    ''' <param name="objSecurity">セキュリティー設定情報</param>
    ''' <param name="objTrackCollection">Trackデータ情報一覧</param>
    ''' <param name="IsMonochrome">モノクロ機かどうか</param>
    ''' <remarks></remarks>
    Public Shared Sub ImportDataValidator(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                    ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                    ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal IsMonochrome As Boolean)

        ' Validator writes its key here but the value is never read; the result of each record is
        ' carried only by the EditFlag Validator sets.
        Dim strErrorResource As String = ""
        ' Counts every record, including those skipped, so it always equals the record's position,
        ' which IsDuplicate uses to skip the record itself.
        Dim intListIndex As Integer = 0

        For Each objTrackinfo As DataObjectV71.Device.UserAuth.CTrackInfo In objTrackCollection
            ' Only records flagged Appended, such as those AuthTrack adds, are normalised and
            ' validated; the rest keep their flags.
            If objTrackinfo.EditFlag = EEditFlag.Appended Then
                If Not objTrackinfo Is Nothing Then
                    ' Normalising first means a disabled limit already reads "0" when Validator
                    ' checks the fields.
                    InitLimitValue(objTrackinfo.TrackSetting, IsMonochrome)
                End If
                ' The Boolean result is ignored; on failure the record's EditFlag has already been
                ' set to an error value.
                Validator(objAuthSetting, objSecurity, objTrackinfo, intListIndex, objTrackCollection, strErrorResource)
            End If
            ' Incremented outside the If so the index keeps pace with the loop for skipped records
            ' too.
            intListIndex = intListIndex + 1
        Next objTrackinfo
    End Sub

    ''' <summary> 
    ''' 全Trackデータチェック処理 
    ''' </summary> 
    ''' <param name="objAuthSetting">認証設定情報</param> 
    ''' <param name="objSecurity">セキュリティー設定情報</param> 
    ''' <param name="objTrackCollection">Trackデータ情報一覧</param> 
    ''' <remarks></remarks> 
    Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                   ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                   ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                   ByVal objOriginalTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                   ByVal IsMonochrome As Boolean)


        ' Shared across every Validator call in the loop and never read afterwards.
        Dim strErrorResource As String = ""
        Dim intListIndex As Integer = 0
        With objTrackCollection
            For intListIndex = 0 To .Count - 1
                ' This Nothing check protects only the InitLimitValue call.
                If Not .Item(intListIndex) Is Nothing Then
                    InitLimitValue(.Item(intListIndex).TrackSetting, IsMonochrome)
                End If
                ' AndAlso means Deleted records are never validated and keep their flag. When
                ' Validator returns False, the error flag it set is left in place and the block
                ' below is skipped.
                If .Item(intListIndex).EditFlag <> DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted _
                        AndAlso Validator(objAuthSetting, objSecurity, .Item(intListIndex), intListIndex, objTrackCollection, strErrorResource) Then
                    ' Records are matched to the original by position. With an original count of
                    ' 3, index 3 or higher is new and becomes Appended.
                    If intListIndex > objOriginalTrackCollection.Count - 1 Then
                        .Item(intListIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' Registered only when CTrackInfo.Equals reports a match with the original at
                    ' the same index. A record that moved position is compared with a different
                    ' original and usually becomes Modified.
                    ElseIf .Item(intListIndex).Equals(objOriginalTrackCollection.Item(intListIndex)) = True Then
                        .Item(intListIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .Item(intListIndex).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary> 
    ''' Trackデータ重複チェック処理
    ''' </summary> 
    ''' <param name="objTrackInfo">Trackデータ情報</param> 
    ''' <param name="intListIndex">リストインデックス</param> 
    ''' <param name="objTrackDataCollection">Trackデータ情報一覧</param> 
    ''' <param name="strTrackType">Track種別</param> 
    ''' <returns>True：重複あり False：重複なし</returns> 
    ''' <remarks></remarks> 
    Public Shared Function IsDuplicate(ByVal objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                       ByVal intListIndex As Integer, _
                                       ByVal objTrackDataCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal strTrackType As String _
                                       ) As Boolean
        ' Linear scan. AllValidator calls this once per record, so validating the whole collection
        ' makes n passes over n records.
        Dim intCount As Integer
        Dim blnDuplicate As Boolean = False

        With objTrackDataCollection
            For intCount = 0 To .Count - 1
                With .Item(intCount)
                    ' intListIndex excludes the record's own slot. Paste callers pass -1, which
                    ' matches no index, so every record is compared. Deleted records never count
                    ' as duplicates.
                    If intCount <> intListIndex AndAlso .IsDeleted = False Then ' 同じレコードの場合、次のレコードへ
                        ' Compares with VB's = operator on the chosen field, password in
                        ' "Password" mode and name otherwise.
                        If strTrackType = "Password" Then
                            ' パスワードの場合はパスワードで重複チェック
                            If .TrackSetting.TrackPassword <> "" AndAlso .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                blnDuplicate = True
                                ' Stops at the first match; the result does not say how many
                                ' duplicates exist.
                                Exit For
                            End If
                        Else
                            '名前の場合にはTrack名で重複チェック
                            If .TrackSetting.TrackName <> "" AndAlso .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                blnDuplicate = True
                                Exit For
                            End If
                        End If
                    End If
                End With
            Next intCount
        End With

        Return blnDuplicate

    End Function

#End Region

#Region "パラメータチェック以外のビジネス処理"

    ''' <summary> 
    ''' Trackデータ件数取得処理 
    ''' </summary> 
    ''' <param name="objAuthentication">認証設定情報</param> 
    ''' <param name="intMaxCount">最大件数</param> 
    ''' <param name="intEntryCount">登録件数</param> 
    ''' <param name="intEmptyCount">登録可能件数</param> 
    ''' <param name="intErrorCount">エラー件数</param> 
    ''' <remarks></remarks> 
    Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication, _
                                ByRef intMaxCount As Integer, _
                                ByRef intEntryCount As Integer, _
                                ByRef intEmptyCount As Integer, _
                                ByRef intErrorCount As Integer _
                                )

        ' Capacity comes from GetMaxCount; entry and error counts come from each record's IsEntry
        ' and IsError.
        With objAuthentication
            ' 最大件数取得
            intMaxCount = GetMaxCount(objAuthentication)

            ' 登録件数取得
            intEntryCount = 0
            ' Outputs are ByRef and reset here, so values the caller passed in never carry over.
            intEmptyCount = 0
            intErrorCount = 0
            ' The two tests are independent, so a record for which both are true is counted twice.
            ' With a maximum of 100, 40 entries and 2 errors, the free count is 100 − (40 + 2) =
            ' 58. There is no lower bound, so the result can be negative.
            For Each objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo In .TrackCollection
                If objTrackInfo.IsEntry Then
                    intEntryCount = intEntryCount + 1
                End If
                If objTrackInfo.IsError Then
                    intErrorCount = intErrorCount + 1
                End If
            Next objTrackInfo


            ' 登録可能件数の設定
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End With
    End Sub


    ''' <summary> 
    ''' 最大件数取得処理
    ''' </summary> 
    ''' <param name="objAuthentication">認証設定情報</param> 
    ''' <remarks></remarks> 
    Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication) As Integer

        ' Capacity is decided by the combination of AuthType and TrackType, then reduced below for
        ' the DeviceAndExtServer case.
        Dim intMaxCount As Integer = 0
        Dim intAssignedAuthUser As Integer
        With objAuthentication.AuthSetting
            ' When both authentication and tracking are off, no records can be held.
            If .AuthMode.AuthType = "None" AndAlso _
                    .TrackMode.TrackType = "None" Then
                ' 機器ローカルモードの場合、何もしない
                ' 外部サーバーモードの場合、何もしない
                ' 外部サーバー優先の場合、何もしない
                intMaxCount = 0

            ' With tracking on and no authentication, the device's full MaxEntry is available to
            ' track records.
            ElseIf .AuthMode.AuthType = "None" Then
                intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)

            ' With tracking off, the result is zero whatever the authentication mode is.
            ElseIf .TrackMode.TrackType = "None" Then
                intMaxCount = 0

            Else
                ' Both on: entries assigned to auth users are taken off. MaxEntry 1000 with
                ' AssignedAuthUser 200 gives 800. CInt throws if either value cannot be converted.
                intAssignedAuthUser = CInt(.AuthMode.AssignedAuthUser)
                intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry) - intAssignedAuthUser

            End If

            ' This deduction is applied after whichever branch above ran, unless tracking is off,
            ' e.g. 800 with an ExtServerAllocation of 100 gives 700.
            If .AuthMode.AuthType.Equals("DeviceAndExtServer") AndAlso .TrackMode.TrackType <> "None" Then
                intMaxCount = intMaxCount - CInt(.AuthMode.ExtServerAllocation)
            End If

        End With


        ' Nothing clamps the result, so a large enough deduction makes it negative.
        Return intMaxCount

    End Function

    ''' <summary>
    ''' 表示されているTrackデータすべてがデフォルトかどうか
    ''' </summary>
    ''' <param name="objTrackCollection">Trackデータ情報一覧</param>
    ''' <returns>True：全てデフォルト False：以外</returns>
    ''' <remarks></remarks>
    Public Shared Function IsEdited( _
                    ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
                    ) As Boolean

        ' Holds no logic of its own; returns whatever the collection's IsEdited reports.
        Return objTrackCollection.IsEdited()

    End Function


    ''' <summary> 
    ''' エラー状態かどうか 
    ''' </summary> 
    ''' <returns>True：エラー False：エラーなし</returns> 
    ''' <remarks></remarks> 
    Public Shared Function IsError( _
        ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
        ) As Boolean

        ' Returns the collection's own IsError result unchanged.
        Return objTrackCollection.IsError()

    End Function

    ''' <summary>
    ''' 認証TrackデータへのPSA2.0(File Ver2.xx)データの取り込み
    ''' </summary>
    ''' <param name="objFromData">現在のTrackデータ</param>
    ''' <param name="objToData">コンバート後のTrackデータ</param>
    ''' <param name="blnDoEnableInit">項目に対しEnable設定を実施するかどうか</param>
    ''' <returns>データ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function AuthTrack( _
            ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByVal objToData As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
            ByVal blnDoEnableInit As Boolean _
            ) As Integer

        ' Converts each record from the older data object into a new V71 record; objFromData
        ' itself is only read.
        Dim i, cnt As Integer
        Dim objRecord As DataObjectV71.Device.UserAuth.CTrackInfo

        ' データコピー処理
        cnt = 0
        ' Processes the source in order, so the converted records keep the same relative order in
        ' objToData.
        With objFromData
            For i = 0 To .Count - 1

                ' インスタンス生成
                objRecord = New DataObjectV71.Device.UserAuth.CTrackInfo()
                ' Marked Appended so that ImportDataValidator validates it later.
                objRecord.EditFlag = EEditFlag.Appended

                ' データコピー
                ' Track設定情報
                objRecord.TrackSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CTrack.ConvertTrackSetting(.Item(i).TrackSetting, objRecord.TrackSetting)

                ' Applied after conversion, so these three permissions are on whatever the source
                ' held.
                If blnDoEnableInit Then
                    With objRecord.TrackSetting
                        ' カラー出力許可
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If

                ' Added after any entries already in objToData. There is no capacity check against
                ' GetMaxCount here.
                objToData.Add(objRecord)
                cnt = cnt + 1
            Next i
        End With

        ' Every source record is added, so the result always equals objFromData.Count.
        Return cnt

    End Function

    ''' <summary>
    ''' 認証TrackデータへのPSA3.0データの取り込み
    ''' </summary>
    ''' <param name="objFromData">現在のTrackデータ</param>
    ''' <param name="objToData">コンバート後のTrackデータ</param>
    ''' <param name="blnDoEnableInit">項目に対しEnable設定を実施するかどうか</param>
    ''' <returns>データ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function AuthTrack( _
        ByVal objFromData As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
        ByVal objToData As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
        ByVal blnDoEnableInit As Boolean _
        ) As Integer

        ' Unlike the older-format overload, no new records are created; each source record is
        ' changed in place and then handed to objToData.Add.
        Dim i, cnt As Integer

        ' データコピー処理
        cnt = 0
        ' The source records are modified, so the caller's objFromData sees the Appended flag and
        ' the resets as well.
        For i = 0 To objFromData.Count - 1
            ' Appended makes ImportDataValidator pick the record up.
            objFromData.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended

            With objFromData.Item(i)
                ' The two branches are exclusive: with blnDoEnableInit the permissions and
                ' patterns are reset and the counters kept; without it the counters are zeroed and
                ' the settings kept.
                If blnDoEnableInit Then
                    With .TrackSetting
                        '---- Track設定 データコピー
                        ' カラー出力許可
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                        With .FunctionLimit
                            ' 機能制限設定
                            .EnablePrint2 = "All"
                            ' Every function-limit field is set to the same "All" string value.
                            .EnablePrintSend2 = "All"
                            .EnableScan2 = "All"
                            .EnableCopy2 = "All"
                            .EnableFaxSend2 = "All"
                        End With
                        ' カスタムパターン
                        .CopyCustomPattern.IsEnable = False
                        ' Both custom patterns are turned off, so imported records start without
                        ' them.
                        .ScanCustomPattern.IsEnable = False
                    End With
                Else
                    ' Counter values are strings, so they are reset to the text "0".
                    With .TrackCounter
                        ' Trackカウンター情報 データコピー
                        For Each objRecord As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                            ' Each entry keeps its place in the list; only its Count is reset.
                            objRecord.Count = "0"
                        Next
                        For Each objRecord As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                            objRecord.Count = "0"
                        Next
                        For Each objRecord As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                            objRecord.Count = "0"
                        Next
                        For Each objRecord As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                            objRecord.Count = "0"
                        Next
                        For Each objRecord As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                            ' TotalSizeCounterList is the last of the five lists reset.
                            objRecord.Count = "0"
                        Next
                    End With
                End If
            End With

            ' Added even when the settings were left unchanged, so every source record ends up in
            ' objToData.
            objToData.Add(objFromData.Item(i))
            cnt = cnt + 1
        Next i

        ' Always equals objFromData.Count.
        Return cnt

    End Function

    ''' <summary>
    ''' 認証Track情報の空きデータ件数取得 
    ''' </summary>
    ''' <param name="objAuthentication">認証情報</param>
    ''' <returns>空きデータ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEmptyCount( _
                ByVal objAuthentication As DataObjectV71.Device.CAuthentication _
                ) As Integer

        ' Only intEmptyCount is returned; the other outputs of DataCount are thrown away.
        Dim intMaxCount, intEntryCount, intEmptyCount, intErrorCount As Integer

        ' DataCount does the work, so the free count can be negative here as well.
        DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
        Return intEmptyCount

    End Function

#End Region

    ''' <summary>
    ''' 画面No List表示カラム生成.
    ''' </summary>
    ''' <param name="isTrackTypePassword">ユーザー認証モード Password = True</param>
    ''' <returns>CListColumnCollectionオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateListColumns(isTrackTypePassword As Boolean, IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
        ' Columns are added in display order, not in numeric SUBITEM order. In password mode,
        ' SUBITEM_PASSWORD (11) comes second.
        Dim colColumnInfos As MainControl.CListView.CListColumnCollection

        ' A new collection is built on every call, so no column state is shared between lists.
        colColumnInfos = New MainControl.CListView.CListColumnCollection

        ' Column count: 15 in password mode on a colour machine, 14 in name mode, and 2 fewer on a
        ' monochrome machine. Name mode on a monochrome machine gives 12.
        With colColumnInfos
            ' マージ時に使用するキー項目 は先頭に定義する
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            ' 固定位置に設置するカラム[項目の追加はSUBITEM_NAMEまで(D21対応)]
            If isTrackTypePassword = True Then
                ' <<<事前確認:ユーザー認証モードは排他である為 if-else で記述 >>>
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, HorizontalAlignment.Left, True))             ' Track/パスワード(必須パラメータのため,非表示フラグ=True)
                ' In password mode the name column follows the password column and uses a
                ' different header resource than in name mode.
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, HorizontalAlignment.Left, True))              ' Track名(追加時の名称を波括弧で囲む)
            Else
                ' In name mode the password column is left out altogether.
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, HorizontalAlignment.Left, True))   ' Track名(必須パラメータのため,非表示フラグ=True)
            End If
            ' The only column with width -2; every other column uses a fixed 90.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True)) ' 機能制限(文字列型カラムの最終項目にて幅自動更新)
            ' From here on the ON/OFF columns are centred and have their last argument set to
            ' False.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))                ' コピーON/OFF(イメージ対応)
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))                ' スキャンON/OFF(イメージ対応)
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))             ' ファクスON/OFF
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))             ' プリントON/OFF(イメージ対応)
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))   ' 外部送出ON/OFF
            ' Limit columns are right-aligned.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Right, True))          ' 合計印刷制限枚数(必須パラメータのため,非表示フラグ=True)
            ' On monochrome machines both the colour and black-and-white limit columns are left
            ' out, so subitems 9 and 10 have no column.
            If IsMonochrom = False Then
                .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Right, True))   ' カラー印刷制限枚数/加算(必須パラメータのため,非表示フラグ=True)
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Right, True))          ' モノクロ印刷制限枚数/加算(必須パラメータのため,非表示フラグ=True)
            End If
            ' Box columns return to left alignment.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))      ' ボックスオーナー台数(必須パラメータのため,非表示フラグ=True)
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))          ' ボックス容量制限(必須パラメータのため,非表示フラグ=True)
            ' Always the last column, whatever the mode.
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))                         ' アカウント停止解除依頼
        End With

        ' The caller passes this collection to ResetListColumns to apply it to a ListView.
        Return colColumnInfos

    End Function

    ''' <summary>
    ''' 画面No List表示カラムの初期化.
    ''' </summary>
    ''' <param name="objListColumnCollection">定義されているカラム情報</param>
    ''' <param name="lstView">対象のListViewオブジェクト</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub ResetListColumns(objListColumnCollection As MainControl.CListView.CListColumnCollection, lstView As System.Windows.Forms.ListView)
        ' ListView.Clear removes the items and all columns, so the list is rebuilt from scratch.
        With lstView
            ' Any items already shown are lost, so the list must be refilled after this call.
            .Clear()
            For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                ' Each column adds itself in collection order, so the display order is the order
                ' CreateListColumns used.
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub



    ''' <summary> 
    ''' セキュリティーチェック 
    ''' </summary> 
    ''' <param name="objTrackInfo">Trackデータ情報</param> 
    ''' <param name="objSecurity">セキュリティー設定情報</param> 
    ''' <returns>True：OK Else(False)：NG</returns> 
    ''' <remarks></remarks> 
    Public Shared Function SecurityValidator(ByVal objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                             ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity _
                                             ) As Boolean
        'セキュリティーレベルが高か
        If objSecurity.IsSerurityLevelHigh _
               OrElse objSecurity.IsPasswordAgreement _
               Then
            'パスワード一致OKか
            If Not PasswordAgreementOk(objTrackInfo.TrackSetting.TrackPassword, objSecurity.MinPasswordLength) Then
                ' Reached only when the high security level or the password-agreement flag is set
                ' and the password fails the policy.
                Return False
            End If
        End If

        ' When neither flag is set, any password passes, including an empty one.
        Return True
    End Function

    ''' <summary> 
    ''' セキュリティパスワードチェック
    ''' </summary> 
    ''' <param name="_Password">パスワード文字列</param> 
    ''' <param name="sMinPasswordLength">最小パスワード桁数</param> 
    ''' <returns>True: OK Else: False</returns> 
    ''' <remarks></remarks> 
    Public Shared Function PasswordAgreementOk(ByVal _Password As String, _
                                               ByVal sMinPasswordLength As String _
                                               ) As Boolean

        ' Holds the minimum length parsed from the string below.
        Dim iPasswordLength As Integer
        ' The TryParse result is ignored. A non-numeric minimum leaves the length at 0, so any
        ' non-empty password passes the length test.
        Integer.TryParse(sMinPasswordLength, iPasswordLength)

        'パスワードがNothing
        If String.IsNullOrEmpty(_Password) Then
            ' Nothing and an empty password are rejected before the length is read.
            Return False
        End If
        'パスワードの長さが不足している
        If _Password.Length < iPasswordLength Then
            ' A minimum of "8" rejects "abc123", which is 6 characters long.
            Return False
        End If
        'パスワードが文字列"0"(ゼロ)か連続した1つの同じ文字の文字列で構成されていない
        'パスワードが"0"(一文字のゼロ)、もしくは"00000000"のように同じ文字の組み合わせ
        If _Password.Equals(New String(_Password.Chars(0), _Password.Length)) Then
            ' Builds a string that repeats the first character to the full length. "aaaa" and "0"
            ' match it and are rejected, while "aaab" passes. Any one-character password always
            ' fails this test.
            Return False
        End If
        ' Only passwords that clear all three tests reach this point.
        Return True
    End Function

#Region "貼り付け処理"
    ''' <summary> 
    ''' 貼り付け可能データの抽出 
    ''' </summary> 
    ''' <returns>貼り付け可能データ一覧</returns> 
    ''' <remarks></remarks> 
    Public Shared Function GetPasteEnableData( _
                                               ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal objClipTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal objMyDeviceInfo As DataObjectV71.CDevice, _
                                               ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                               ) As DataObjectV71.Device.UserAuth.CTrackInfoCollection

        ' A new collection is returned; the device's own track collection is not changed here.
        Dim objPasteTrackCollection As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
        Dim objPasteTrack As DataObjectV71.Device.UserAuth.CTrackInfo

        ' Clipboard records are not checked against each other, so two identical clipboard records
        ' can both be pasted.
        For Each objTrack As DataObjectV71.Device.UserAuth.CTrackInfo In objClipTrackCollection
            ' データの重複チェック
            If Not IsDuplicate(objTrack, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                ' Index -1 compares against every non-deleted record on the device, using the
                ' device's track type, not the clipboard's.
                objPasteTrack = PasteItem(objTrack)
                ' Normalised with the target device's monochrome flag, so colour and
                ' black-and-white limits are switched off when pasting onto a monochrome machine.
                InitLimitValue(objPasteTrack.TrackSetting, objMyDeviceInfo.IsMonoMachine)
                If Not objPasteTrack Is Nothing Then
                    objPasteTrackCollection.Add(objPasteTrack)
                End If
            End If
        Next objTrack

        ' Returns an empty collection when every clipboard record is a duplicate.
        Return objPasteTrackCollection

    End Function

    ''' <summary> 
    ''' 貼り付け可能データの抽出 
    ''' </summary> 
    ''' <returns>貼り付け可能データ一覧</returns> 
    ''' <remarks></remarks> 
    Public Shared Function GetPasteEnableDataVLAN( _
                                                   ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                   ByVal objClipTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal objMyDeviceInfo As DataObjectV71.CDevice, _
                                                   ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                                   ) As DataObjectV71.Device.UserAuth.CTrackInfoCollection

        ' Same as GetPasteEnableData, except that duplicates are checked against DeviceDataVLAN
        ' instead of DeviceData.
        Dim objPasteTrackCollection As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
        Dim objPasteTrack As DataObjectV71.Device.UserAuth.CTrackInfo

        ' Records are checked and copied in clipboard order.
        For Each objTrack As DataObjectV71.Device.UserAuth.CTrackInfo In objClipTrackCollection
            ' データの重複チェック
            If Not IsDuplicate(objTrack, -1, objMyDeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.TrackMode.TrackType) Then
                ' PasteItem builds a new record, so the clipboard record is not changed.
                objPasteTrack = PasteItem(objTrack)
                ' Uses the same machine-wide monochrome flag as the non-VLAN version.
                InitLimitValue(objPasteTrack.TrackSetting, objMyDeviceInfo.IsMonoMachine)
                If Not objPasteTrack Is Nothing Then
                    objPasteTrackCollection.Add(objPasteTrack)
                End If
            End If
        Next objTrack

        ' Returns an empty collection when nothing can be pasted.
        Return objPasteTrackCollection

    End Function

    ''' <summary> 
    ''' Trackデータの複製処理
    ''' </summary> 
    ''' <param name="objClipTrackInfo">クリップボードに格納されているTrackデータ情報</param> 
    ''' <returns>貼り付ける(上書き)データ</returns> 
    ''' <remarks></remarks> 
    Private Shared Function PasteItem(ByVal objClipTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo) As DataObjectV71.Device.UserAuth.CTrackInfo

        ' The settings come from TrackSetting.Copy() rather than being assigned. Of the counters,
        ' only TrackID and TrackType are carried over; the rest keep the values of a new
        ' CTrackInfo.
        Dim objPasteTrackInfo As New DataObjectV71.Device.UserAuth.CTrackInfo With {.TrackSetting = objClipTrackInfo.TrackSetting.Copy()
                                                                                        }
        With objPasteTrackInfo
            With .TrackCounter
                .TrackID = objClipTrackInfo.TrackCounter.TrackID
                .TrackType = objClipTrackInfo.TrackCounter.TrackType
            End With
            ' The clipboard record's EditFlag is carried over unchanged, not set to Appended.
            .EditFlag = objClipTrackInfo.EditFlag
            .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear
        End With

        ' Every call returns a new CTrackInfo.
        Return objPasteTrackInfo
    End Function
#End Region

    ''' <summary> 
    ''' パラメータに対しEnable設定にあわせデフォルト値を設定する
    ''' </summary>
    ''' <param name="objTrackSetting">パラメータ情報</param>
    ''' <remarks></remarks>
    Private Shared Sub InitLimitValue(ByRef objTrackSetting As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean)
        ' When a limit is off, its value is forced to "0". On a monochrome machine the colour and
        ' black-and-white limits are also turned off. With ColorPrint on, limit "500" and a
        ' monochrome machine, the result is off with "0".
        With objTrackSetting
            ' The total limit does not depend on the monochrome flag.
            If Not .TotalPrint.IsLimitOn Then
                .TotalPrint.Limit = "0"
            End If
            If Not .ColorPrint.IsLimitOn Then
                .ColorPrint.Limit = "0"
            ElseIf IsMonochrome Then
                ' Turned off even when the user set it, since there are no colour or
                ' black-and-white limit columns on monochrome machines.
                .ColorPrint.IsLimitOn = False
                .ColorPrint.Limit = "0"
            End If
            If Not .BwPrint.IsLimitOn Then
                .BwPrint.Limit = "0"
            ElseIf IsMonochrome Then
                ' The black-and-white limit is also dropped on monochrome machines, so only the
                ' total and box limits remain there.
                .BwPrint.IsLimitOn = False
                .BwPrint.Limit = "0"
            End If
            ' The box limit does not depend on the monochrome flag.
            If Not .BoxNumberLimit.IsLimitOn Then
                .BoxNumberLimit.Limit = "0"
            End If
        End With
    End Sub

    ''' <summary> 
    ''' 初期状態のTrackデータを設定する
    ''' </summary>
    ''' <param name="objTruck">Trackデータ情報一覧</param>
    ''' <remarks></remarks>
    Public Shared Sub SettingDefaultCollection(ByVal objTruck As DataObjectV71.Device.UserAuth.CTrackInfoCollection)
        ' Non-numeric limit strings are replaced with "0"; numeric strings such as "12" are kept
        ' as they are.
        Dim objRecord As DataObjectV71.Device.UserAuth.CTrackInfo

        ' エントリー状態のデータを処理する
        For Each objRecord In objTruck

            ' 取得したデータのNullチェック
            If objRecord Is Nothing Then
                ' Exit Sub, not Continue, so the first Nothing record stops processing of every
                ' later record.
                Exit Sub
            End If

            With objRecord.TrackSetting
                ' 上限枚数(total)
                If Not IsNumeric(.TotalPrint.Limit) Then
                    .TotalPrint.Limit = "0"
                End If
                ' 上限枚数(color)
                If Not IsNumeric(.ColorPrint.Limit) Then
                    ' The colour limit is fixed even on monochrome machines; turning the limit off
                    ' is left to InitLimitValue.
                    .ColorPrint.Limit = "0"
                End If
                ' 上限枚数(bw)
                If Not IsNumeric(.BwPrint.Limit) Then
                    .BwPrint.Limit = "0"
                End If
                ' ボックス台数
                If Not IsNumeric(.BoxNumberLimit.Limit) Then
                    ' Only these four limit fields are checked; other settings are left as they
                    ' are.
                    .BoxNumberLimit.Limit = "0"
                End If
            End With

        Next objRecord

    End Sub

    ''' <summary>
    ''' Counts boxes whose attribute is "Group", "GroupAndPrivate" or "GroupAndPublic" and whose
    ''' TrackID equals strTrackID. Boxes with any other attribute are never counted, even when the
    ''' ID matches.
    ''' </summary>
    Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As DataObjectV71.Device.Box.CUserBoxList) As Integer

        Dim intCount As Integer = 0
        For Each objUserBox As DataObjectV71.Device.Box.CBoxInfo In objUserBoxList
            ' Or evaluates all three comparisons every time; the result is the same as with
            ' OrElse.
            If objUserBox.ComInf.BoxAttribute.Attribute = "Group" Or _
                objUserBox.ComInf.BoxAttribute.Attribute = "GroupAndPrivate" Or _
                objUserBox.ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then
                ' Exact string equality, so IDs that differ only in format do not match.
                If objUserBox.TrackID = strTrackID Then
                    intCount += 1
                End If
            End If
        Next

        ' Returns 0 when the list is empty or no box matches.
        Return intCount
    End Function

End Class
End Namespace
