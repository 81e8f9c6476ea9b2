' Validates, counts, converts and lays out track entries for a device's user-authentication data.
' Validator is the one check point. It runs the shared Define.Validater field rules first, then
' the password policy from the security settings, then a duplicate search over the collection.
' ImportDataValidator and AllValidator loop over a collection and call Validator for each entry;
' AllValidator then reclassifies the passing entries against the original collection. Results come
' back through each entry's EditFlag, the returned resource key and the ErrorItem fields of the
' shared Define.Validater, so callers read those after a run. GetMaxCount, DataCount and
' GetEmptyCount work out capacity, the AuthTrack overloads and paste helpers move entries between
' collections, and the list-column helpers build the list view layout from the SUBITEM constants.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace Utility

    ''' <summary>
    ''' TrackIDに関するデータ操作等を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' Sub-item indices for the track list view, 0 through 14. CreateListColumns passes one to
        ''' each CListColumn, which ties each column to one of these positions. Where columns appear
        ''' on screen does not follow this numbering.
        ''' </summary>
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

        ''' <summary>
        ''' Validatorを呼び出す
        ''' </summary>
        ''' <param name="objAuthSetting">[in]デバイス設定</param>
        ''' <param name="objTrackInfo">[in]登録情報</param>
        ''' <param name="intListIndex">[in]編集項目位置</param>
        ''' <param name="objTrackCollection">[in]登録情報コレクション</param>
        ''' <param name="strErrorResource">[out]エラーメッセージ</param>
        ''' <returns>True = 問題なし, False = エラーあり</returns>
        ''' <remarks>InputValidator呼び出し時に使用します</remarks>
        Public Shared Function Validator( _
            ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
            ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
            ByRef objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo, _
            ByVal intListIndex As Integer, _
            ByVal objTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
            ByRef strErrorResource As String) As Boolean

            Dim gEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag

            ' Cleared first, so a passing entry never hands back the message value the caller
            ' passed in.
            strErrorResource = ""

            ' Field-level rules run first. If they fail, the shared validator's ErrorStatus and
            ' ErrorFormatPatternValue become the message resource and the function returns at
            ' once. The later checks are not reached, so one call reports at most one error.
            If Not Define.Validater.Execute(objAuthSetting, objTrackInfo.TrackSetting) Then

                'エラー  
                gEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                ' A failed entry is marked OnError on the entry itself. ImportDataValidator
                ' ignores the Boolean result, so this flag is how a failure is remembered.
                objTrackInfo.EditFlag = gEditFlag

                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)

                Return False

            End If

            'セキュリティレベルのチェック
            If Not SecurityValidator(objTrackInfo, objSecurity) Then
                ' The password policy failed. The password is recorded as the faulty item in the
                ' shared validator state, and the returned key names the password-agreement
                ' message.
                Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword

                gEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                objTrackInfo.EditFlag = gEditFlag

                strErrorResource = "Error_PasswordAgreement_Variable"
                Return False
            End If


            'チェック完了,重複チェック
            If IsDuplicate(objTrackInfo, intListIndex, objTrackCollection, objAuthSetting.TrackMode.TrackType) Then

                ' Duplicates get their own flag, OnErrorDuplicate, which is separate from OnError.
                ' The key that was compared depends on the track type. Password mode compares
                ' passwords and any other type compares names, as IsDuplicate does, so the faulty
                ' item and message follow the same choice.
                gEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                objTrackInfo.EditFlag = gEditFlag

                If objAuthSetting.TrackMode.TrackType = "Password" Then
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackPassword
                    strErrorResource = "ValidateError_PasswordDuplicated"
                Else
                    Define.Validater.ErrorItem_TRACK_SETTING = Define.Constant.Fixed.TRACK_SETTING.TrackName
                    strErrorResource = "ValidateError_TrackNameDuplicated"
                End If

                Return False
            End If

            ' A passing entry keeps whatever EditFlag it already had. AllValidator decides the
            ' final flag after this returns.
            Return True
        End Function

        ''' <summary>
        ''' CSV/比較結果書込み用Validator
        ''' </summary>
        ''' <param name="objAuthSetting">device setting info</param>
        ''' <param name="objTrackCollection">TrackInfo</param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator( _
            ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
            ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
            ByVal objTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean)

            Dim intListIndex As Integer

            Dim objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
            Dim strErrorResource As String = ""

            ' The index counts every entry, including the ones skipped below. It therefore always
            ' equals the entry's position in the collection, which IsDuplicate needs in order to
            ' leave the entry itself out of the comparison.
            intListIndex = 0

            For Each objTrackInfo In objTrackCollection
                ' Only entries flagged Appended are normalised and validated; all others pass
                ' through untouched. The Boolean result is dropped because Validator records a
                ' failure in the entry's EditFlag.
                Select Case objTrackInfo.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

                        'CSVインポート時、制限OFFの項目はデフォルト値をセットする
                        If objTrackInfo IsNot Nothing Then InitLimitValue(objTrackInfo.TrackSetting, IsMonochrome)

                        Validator(objAuthSetting, objSecurity, objTrackInfo, intListIndex, objTrackCollection, strErrorResource)
                    Case Else
                        '処理なし
                End Select

                intListIndex += 1
            Next

        End Sub

        ''' <summary>
        ''' 編集した登録情報Validator
        ''' (全データ対象,ValidatorErrorの場合Error扱い=>保存NG)
        ''' </summary>
        ''' <param name="objAuthSetting">device setting info</param>
        ''' <param name="objTrackCollection">TrackInfo</param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator( _
            ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
            ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
            ByVal objTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
            ByVal objOriginalTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean)

            Dim intListIndex As Integer

            Dim strErrorResource As String = ""

            intListIndex = 0

            ' Every entry gets its limits normalised, and every entry that is not Deleted is
            ' validated. Flags are then decided by comparing with objOriginalTrackCollection
            ' position by position, so entries shared by both collections must sit at the same
            ' index.
            For intListIndex = 0 To objTrackCollection.Count - 1

                'CSVインポート時、制限OFFの項目はデフォルト値をセットする
                If objTrackCollection(intListIndex) IsNot Nothing Then InitLimitValue(objTrackCollection(intListIndex).TrackSetting, IsMonochrome)

                ' Deleted entries are neither validated nor reflagged, as in CUser. A failed
                ' validation leaves the OnError or OnErrorDuplicate flag that Validator set.
                If objTrackCollection(intListIndex).EditFlag <> DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                    ' When validation passes, the flag is recomputed. Positions past the end of
                    ' the original collection are new, entries equal to the original at the same
                    ' index are unchanged, and the rest count as edited. Example: with 3 original
                    ' and 5 edited entries, indices 3 and 4 become Appended, while index 1 becomes
                    ' Registered only if Equals matches original index 1.
                    If Validator(objAuthSetting, objSecurity, objTrackCollection(intListIndex), intListIndex, objTrackCollection, strErrorResource) Then

                        'バリデートがOKだった
                        If intListIndex > objOriginalTrackCollection.Count - 1 Then
                            '追加項目だった場合はADD
                            objTrackCollection(intListIndex).EditFlag = _
                                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

                        ElseIf objTrackCollection(intListIndex).Equals(objOriginalTrackCollection(intListIndex)) Then

                            '元々同じ項目だった場合はNo Edit
                            objTrackCollection(intListIndex).EditFlag = _
                                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                        Else

                            ' Reached when the entry sits inside the original range but Equals
                            ' reports a difference, so it is marked for update rather than
                            ' addition.
                            objTrackCollection(intListIndex).EditFlag = _
                                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                        End If

                    End If

                End If

            Next

        End Sub

        ''' <summary>
        ''' Duplicate Check
        ''' </summary>
        ''' <param name="objTrackInfo">私達</param>
        ''' <param name="intListIndex">全てのエディフラグの入力前の位置</param>
        ''' <param name="objTrackDataCollection">私たちのコレクション</param>
        ''' <param name="strTrackType">私たちのタイプ</param>
        ''' <returns>はい=ダブル、いいえ=の場合ノーシング</returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate(ByVal objTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo, _
                                                 ByVal intListIndex As Integer, _
                                                 ByVal objTrackDataCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                 ByVal strTrackType As String) As Boolean

            ' Scans every entry except the one at intListIndex. Passing -1, as GetPasteEnableData
            ' does, compares against the whole collection. Deleted entries, and entries whose key
            ' field is empty, never count as matches. The first match ends the loop.
            Dim bolDuplicationFlag As Boolean = False
            Dim intCnt As Integer

            With objTrackDataCollection
                For intCnt = 0 To .Count - 1
                    With .Item(intCnt)
                        If intCnt <> intListIndex Then
                            If Not .IsDeleted Then
                                ' The track type picks the key. "Password" compares TrackPassword,
                                ' and every other value compares TrackName. objTrackInfo's own key
                                ' is not checked for emptiness, only the other entry's.
                                If strTrackType = "Password" Then
                                    If .TrackSetting.TrackPassword <> "" Then
                                        If .TrackSetting.TrackPassword = objTrackInfo.TrackSetting.TrackPassword Then
                                            bolDuplicationFlag = True
                                            Exit For
                                        End If
                                    End If
                                Else
                                    If .TrackSetting.TrackName <> "" Then
                                        If .TrackSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then
                                            bolDuplicationFlag = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next intCnt
            End With

            Return bolDuplicationFlag
        End Function

        ''' <summary>
        ''' 全てのレコードを更新したい場合の呼び出し。CSV Import側もこれを呼びますので注意してください
        ''' </summary>
        ''' <param name="objAuthentication">考える必要はありません</param>
        ''' <param name="intMaxCount">マックスカウントでいい</param>
        ''' <param name="intEntryCount">エントリーカウント</param>
        ''' <param name="intEmptyCount">何も設定されていない場合の価値ではしない</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAuthentication, _
            ByRef intMaxCount As Integer, _
            ByRef intEntryCount As Integer, _
            ByRef intEmptyCount As Integer, _
            ByRef intErrorCount As Integer)

            ' All four outputs are reset before counting, so any values the caller passed in are
            ' ignored.
            intMaxCount = Utility.CTrack.GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            With objAuthentication.TrackCollection
                For Each objTrack As DataObjectV62.Device.UserAuth.CTrackInfo In objAuthentication.TrackCollection
                    With objTrack
                        ' An entry can add to both counters if IsEntry and IsError are both true.
                        ' The two checks are independent.
                        If .IsEntry Then
                            intEntryCount += 1
                        End If

                        If .IsError Then
                            intErrorCount += 1
                        End If
                    End With
                Next
            End With

            ' Entries and error entries are both taken off the capacity. Example: a capacity of
            ' 800 with 120 entries and 5 errors leaves 675. Nothing bounds the result at zero, so
            ' more entries than capacity gives a negative count.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        ''' <summary>
        ''' 最大記録数を返す
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication) As Integer
            Dim intMaxCount As Integer = 0
            Dim intTmp As Integer
            Dim intTmp2 As Integer


            With objAuthentication.AuthSetting

                ' Four cases. Both modes "None" gives 0. Authentication off with tracking on gives
                ' the full MaxEntry. Tracking off gives 0. Both on gives MaxEntry less
                ' AssignedAuthUser. Example: MaxEntry 500 with authentication "None" gives 500
                ' before the external-server step below.
                If .AuthMode.AuthType = "None" AndAlso _
                    .TrackMode.TrackType = "None" Then

                    intMaxCount = 0

                ElseIf .AuthMode.AuthType = "None" Then

                    intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)

                ElseIf .TrackMode.TrackType = "None" Then

                    intMaxCount = 0

                Else

                    ' Tracks share the device's entry capacity with assigned authentication users,
                    ' so only the remainder is available here.
                    intTmp = CInt(.AuthMode.AssignedAuthUser)

                    intTmp2 = CInt(objAuthentication.AuthCapability.MaxEntry)
                    intMaxCount = intTmp2 - intTmp

                End If

                '最大値 - 外部利用数
                If .AuthMode.AuthType.Equals("DeviceAndExtServer") AndAlso .TrackMode.TrackType <> "None" Then
                    ' The external-server allocation is taken off what the branches above
                    ' produced, unless tracking is off. Example: MaxEntry
                    ' 1000, 200 assigned users and an allocation of 100 give 700.
                    intMaxCount -= CInt(.AuthMode.ExtServerAllocation)
                End If

            End With

            Return intMaxCount
        End Function

        ''' <summary>
        ''' Returns the collection's own IsEdited flag unchanged.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsEdited
        End Function

        ''' <summary>
        ''' Returns the collection's own IsError flag unchanged.
        ''' </summary>
        Public Shared Function IsError(ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As Boolean
            Return objTrackCollection.IsError
        End Function

        ''' <summary>
        ''' トラック情報クラスを変換する
        ''' </summary>
        ''' <param name="objFromData">変換元</param>
        ''' <param name="objToData">変換先</param>
        '''<param name="blnDoEnableInit">Enabled項目をTrue(機能制限に於ける可否のAllをセット)で初期化する(通常:True)</param>
        '''<returns>変換数</returns>
        ''' <remarks>V2→V4</remarks>
        Public Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal blnDoEnableInit As Boolean) As Integer

            Dim intCnt As Integer = 0
            Dim intTargetCnt As Integer = 0

            Dim cTrackData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo

            ' Each V2 entry becomes a new V62 CTrackInfo marked Appended, with its settings copied
            ' through the V20toV62 converter. Nothing is skipped, so the return value always
            ' equals objFromData.Count.
            For intTargetCnt = 0 To objFromData.Count - 1

                '回収データの作成
                cTrackData = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo

                cTrackData.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                DataConvertV62.UnityToUnity.V20toV62.UserAuth.CTrack.ConvertTrackSetting(objFromData(intTargetCnt).TrackSetting, cTrackData.TrackSetting)

                ' With blnDoEnableInit set, black-and-white print, colour print and colour send
                ' are switched on after conversion, overriding whatever the converter produced.
                If blnDoEnableInit Then
                    With cTrackData.TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                    End With
                End If

                objToData.Add(cTrackData)

                '回収件数
                intCnt += 1

            Next

            Return intCnt
        End Function
        ''' <summary>
        ''' V62-to-V62 variant. It builds no new entries: it marks each source entry Appended,
        ''' adjusts it in place and adds that same entry to objToData, so objFromData is changed
        ''' too. Returns the number of entries added, which is objFromData.Count.
        ''' </summary>
        Public Shared Function AuthTrack(ByVal objFromData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal objToData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal blnDoEnableInit As Boolean) As Integer

            Dim intCnt As Integer = 0
            Dim intTargetCnt As Integer = 0

            For intTargetCnt = 0 To objFromData.Count - 1
                objFromData.Item(intTargetCnt).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

                ' With enable-init, print and send flags are set, every function limit becomes
                ' "All" and both custom patterns are switched off. Without it, the settings are
                ' kept and every count in the five counter lists is reset to "0" instead.
                If blnDoEnableInit Then
                    '機能制限を全てTrueにする
                    With objFromData.Item(intTargetCnt).TrackSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True

                        With .FunctionLimit
                            .EnablePrint2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnableScan2 = "All"
                            .EnableCopy2 = "All"
                            .EnableFaxSend2 = "All"
                        End With

                        With .CopyCustomPattern
                            .IsEnable = False
                        End With

                        With .ScanCustomPattern
                            .IsEnable = False
                        End With
                    End With

                Else

                    With objFromData.Item(intTargetCnt).TrackCounter
                        For Each cTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                            cTypeCounter.Count = "0"
                        Next
                        For Each cTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                            cTypeCounter.Count = "0"
                        Next
                        For Each cTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                            cTypeCounter.Count = "0"
                        Next
                        For Each cTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                            cTypeCounter.Count = "0"
                        Next
                        For Each cTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                            cTypeCounter.Count = "0"
                        Next
                    End With

                End If

                objToData.Add(objFromData.Item(intTargetCnt))

                intCnt += 1

            Next

            Return intCnt

        End Function


        ''' <summary>
        ''' Runs the full DataCount and keeps only the empty count, so it uses the same formula and
        ''' can also return a negative number.
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication) As Integer
            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer

            CTrack.DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)

            Return intEmptyCount
        End Function

        ''' <summary>
        ''' Trackのリストビューに渡すリストカラムの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns(ByVal isTrackTypePassword As Boolean, ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As MainControl.CListView.CListColumnCollection
            objListColumnCollection = New MainControl.CListView.CListColumnCollection

            ' Columns are added in display order: status, then password and info in password mode
            ' or a single name column otherwise, then function limit, the five per-function enable
            ' columns and total limit. Colour and black-and-white limits follow except on
            ' monochrome devices, then box number, box limit and account stop.
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, System.Windows.Forms.HorizontalAlignment.Left, True))

                If isTrackTypePassword Then
                    ' In password mode the password column comes before the name column and the
                    ' name column is labelled as info. In other modes only the name column
                    ' appears, with the track-name label.
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_PASSWORD, Library.CResource.GetResource("ListColumn_TrackPassword", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackInfo", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Left, True))
                Else
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_TrackName", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Left, True))
                End If


                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))


                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Right, True))

                If Not IsMonochrom Then
                    ' The literal 9 has the same value as SUBITEM_COLOR_LIMIT_MANAGE.
                    .Add(New MainControl.CListView.CListColumn(9, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Right, True))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Right, True))
                End If

                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, System.Windows.Forms.HorizontalAlignment.Center, False))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Trackのリストビューに渡すリストカラムのリセット
        ''' </summary>
        ''' <param name="objListColumnCollection">資源リストカラムコレクション</param>
        ''' <param name="lstView">ListView</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            ' Clear removes the ListView's items and columns. Calling this again therefore
            ' replaces the layout instead of adding a second set. Each CListColumn then adds
            ' itself to Columns in collection order.
            With lstView
                .Clear()
                Dim objColumn As MainControl.CListView.CListColumn
                For Each objColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' パスワード等、セキュリティチェック
        ''' </summary>
        ''' <param name="objTrackInfo"></param>
        ''' <param name="objSecurity"></param>
        ''' <returns>TrueならOK、FalseならNG</returns>
        ''' <remarks></remarks>
        Public Shared Function SecurityValidator(ByVal objTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity) As Boolean
            ' Password rules apply only when the security level is high or password agreement is
            ' on. Otherwise every password passes this check.
            If (objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement) Then
                Dim strPassword As String = objTrackInfo.TrackSetting.TrackPassword
                If Not PasswordAgreementOk(strPassword, objSecurity.MinPasswordLength) Then
                    Return False
                End If
            End If
            Return True
        End Function

        Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean

            Dim iLen As Integer
            ' If MinPasswordLength does not parse, TryParse leaves the length at 0. Only the
            ' non-empty and repeated-character rules then apply.
            Int32.TryParse(sMinPasswordLength, iLen)

            ' Rejects Nothing, passwords shorter than the minimum, empty passwords, and passwords
            ' made of one character repeated. Example: with a minimum of "6", "abc" fails on
            ' length, "aaaaaa" fails as one repeated character, and "abc123" passes.
            If _Password Is Nothing Then Return False
            If _Password.Length < iLen OrElse _Password.Length = 0 Then Return False
            Dim c = _Password.Chars(0)
            ' Builds a string of the first character repeated to the password's length. Equality
            ' with it means every character is the same.
            If _Password.Equals(New String(c, _Password.Length)) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' 桌面範例中のデータ
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">桌面コレクション</param>
        ''' <param name="objClipTrackCollection">アクティブデバイスコレクション</param>
        ''' <param name="objMyDeviceInfo">アクティブデバイス</param>
        ''' <param name="objMyDeviceManagementInfo">アクティブデバイスコレクション</param>
        ''' <returns>アクティブデバイスコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData( _
            ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
            , ByVal objClipTrackCollection As Device.UserAuth.CTrackInfoCollection _
            , ByVal objMyDeviceInfo As DataObjectV62.CDevice _
            , ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
            ) As Device.UserAuth.CTrackInfoCollection

            Dim objNewTrackCollection = New Device.UserAuth.CTrackInfoCollection
            Dim objMyTrackInfo As Device.UserAuth.CTrackInfo
            Dim objClipTrackInfo As Device.UserAuth.CTrackInfo
            ' Clipboard entries are checked only against the target device's existing tracks, with
            ' index -1 so that none is excluded. Clipboard entries are not compared with each
            ' other, so two equal ones can both be pasted.
            For Each objClipTrackInfo In objClipTrackCollection
                If Not IsDuplicate(objClipTrackInfo, -1, objMyDeviceInfo.DeviceData.Authentication.TrackCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting.TrackMode.TrackType) Then
                    ' Each accepted entry is copied through PasteItem, and its limits are
                    ' normalised for the target device's monochrome status before it is added.
                    objMyTrackInfo = PasteItem(objClipTrackInfo)

                    InitLimitValue(objMyTrackInfo.TrackSetting, objMyDeviceInfo.IsMonoMachine)

                    '貼り付け不可能のものを外す
                    If objMyTrackInfo IsNot Nothing Then objNewTrackCollection.Add(objMyTrackInfo)
                End If
            Next

            Return objNewTrackCollection
        End Function

        ''' <summary>
        ''' Builds a new entry holding a Copy of the settings and only the TrackID and TrackType of
        ''' the counter. Other counter values stay as a fresh CTrackInfo has them. EditFlag and
        ''' ExecuteCounterClear are carried over from the clipboard entry.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipTrackInfo As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo
            Dim objMyTrackInfo = New Device.UserAuth.CTrackInfo

            With objMyTrackInfo

                .TrackSetting = objClipTrackInfo.TrackSetting.Copy

                With .TrackCounter
                    .TrackID = objClipTrackInfo.TrackCounter.TrackID
                    .TrackType = objClipTrackInfo.TrackCounter.TrackType
                End With

                .EditFlag = objClipTrackInfo.EditFlag
                .ExecuteCounterClear = objClipTrackInfo.ExecuteCounterClear

            End With


            Return objMyTrackInfo
        End Function

        ''' <summary>
        ''' 制限のオフの場合の初期化処理
        ''' </summary>
        ''' <param name="objTrackSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objTrackSetting As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean)
            ' Any limit whose switch is off is set to "0". Total and box limits are left alone
            ' when their switch is on.
            With objTrackSetting
                If Not .TotalPrint.IsLimitOn Then
                    '制限OffのときはLimit:0とする
                    .TotalPrint.Limit = "0"
                End If
                If Not .ColorPrint.IsLimitOn Then
                    '制限OffのときはLimit:0とする
                    .ColorPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    ' On a monochrome device the colour and black-and-white limits are switched
                    ' off and zeroed even when they were on. Example: ColorPrint with IsLimitOn
                    ' True and Limit "500" ends with IsLimitOn False and Limit "0".
                    .ColorPrint.IsLimitOn = False
                    .ColorPrint.Limit = "0"
                End If
                If Not .BwPrint.IsLimitOn Then
                    '制限OFFのときはLimit:0とする
                    .BwPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    .BwPrint.IsLimitOn = False
                    .BwPrint.Limit = "0"
                End If
                If Not .BoxNumberLimit.IsLimitOn Then
                    '制限OffのときはLimit:0とする
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub

        Public Shared Sub SettingDefaultCollection(ByVal objTruck As DataObjectV62.Device.UserAuth.CTrackInfoCollection)
            Dim objRowData As DataObjectV62.Device.UserAuth.CTrackInfo
            For Each objRowData In objTruck
                ' The loop ends at the first Nothing entry, so any entries after it keep their
                ' values.
                If objRowData Is Nothing Then
                    Exit Sub
                End If

                With objRowData.TrackSetting
                    ' Any limit text that IsNumeric rejects is replaced with "0". The IsLimitOn
                    ' switches are not changed here.
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        ''制限OffのときはLimit:0とする
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        ''制限OffのときはLimit:0とする
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        ''制限OFFのときはLimit:0とする
                        .BwPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then
                        ''制限OffのときはLimit:0とする
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Counts boxes whose attribute is Group, GroupAndPrivate or GroupAndPublic and whose
        ''' TrackID equals strTrackID. Boxes with any other attribute never count, even when their
        ''' TrackID matches.
        ''' </summary>
        Public Shared Function GetTrackBoxCount(ByVal strTrackID As String, ByVal objUserBoxList As Device.Box.CUserBoxList) As Integer
            Dim objUserBoxInfo As Device.Box.CBoxInfo
            Dim intRet As Integer = 0

            For Each objUserBoxInfo In objUserBoxList
                With objUserBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Group" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPrivate" _
                        Or .ComInf.BoxAttribute.Attribute = "GroupAndPublic" Then
                        If .TrackID = strTrackID Then
                            intRet = intRet + 1
                        End If
                    End If
                End With
            Next
            Return intRet
        End Function

    End Class

End Namespace
