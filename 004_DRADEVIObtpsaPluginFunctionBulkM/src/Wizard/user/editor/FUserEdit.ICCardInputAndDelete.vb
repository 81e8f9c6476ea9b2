' Manages the IC card part of the bulk user editor: selecting a row in the card list records one
' card type, and two buttons then either write one card ID into every edited user or clear that
' type's ID from every edited user. The selected type is kept in m_SelectedICCardType, and both
' bulk actions read it, so a row must be selected before they do anything meaningful. Each edited
' user is matched to the original user at the same position in m_OriginalUserList, and that
' original value decides the edit flag (NoChange, Replace, Delete or NoData) for the card field.
' GetCardType and GetDispCardType translate between internal type names and resource display
' texts. After either bulk action, the list and the button states are refreshed.
Option Strict Off
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

    '2018/01/30 YP-2267 Add Start
    '認証デバイスコントローラー
    ' 2018/01/30 YP-2267 Add End

#Region "ICカード"

    '２０１３／０１／２９　ＡＣＳ機能追加対応
    ' ----------------------------------------------------------------------------
    ' 機能       ：一括入力ボタンが押されたときに実行される処理です
    ' 返り値     ：
    ' 機能説明   ：ICカード設定の項目全てに同じカードＩＤを入力する機能です
    ' 備考       ：
    ' ----------------------------------------------------------------------------
    Private Sub btnInput_ICCard_Acs_Click(sender As Object, e As EventArgs) Handles btnInput_ICCard_Acs.Click
        ' The dialog is given both the internal type name and the display text of the last
        ' selected list row. Both come from the fields set in
        ' lstICCardSetting_SelectedIndexChanged, so before any selection they hold whatever the
        ' fields were initialised to.
        Dim FCardIdInput As New FCardIdInput
        ' iPageno is a position counter kept in step with the For Each below, so
        ' m_OriginalUserList must have an entry at every index that m_EditUserList reaches, in the
        ' same user order.
        Dim iPageno As Integer

        Dim sOldCardId As String = ""

        'ページ番号の初期化を行う
        iPageno = 0
        '現在選択されているカードのタイプをFCardIdInputに渡す（ex.Felica,Mifare,Hid)
        '選択されているタイプの値はm_SelectedICCardType（中身はタグ）を利用する 20141001_Add_S
        FCardIdInput.CardType = m_SelectedICCardType
        ' SetICcardData dispatches on m_SelectedICCardType itself, not on the dialog's CardType,
        ' so the dialog only uses these values for its own display and input handling.
        FCardIdInput.DispCardType = m_SelectedDispICCardType     ' 20141001_Add_S

        '一括設定画面を表示する
        If FCardIdInput.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The same ID goes to every user; for example, with three users and ID "A1", a user
            ' whose original ID for the selected type was already "A1" gets NoChange and the other
            ' two get Replace. Cancelling the dialog skips the loop and the refresh, so nothing is
            ' modified.
            For Each oEditUser As CUserInfo In m_EditUserList

                '選択されているカードのタイプ（顔拡張、指拡張、その他など）、ユーザ情報、変更前の値をセット
                SetICcardData(FCardIdInput.CardId, oEditUser, m_OriginalUserList(iPageno))
                'スイッチで切り分け用にカードＩＤを保持する
                sOldCardId = FCardIdInput.CardId
                'ページ番号を加算する
                iPageno = iPageno + 1

            Next

            '画面上部のリフレッシュボタンがクリックされたときと同じイベントが処理を実行する
            'リストビュー中身の再表示及びエラーカウントの再表示を行う
            UpdateICCardSettingList()

            '上部ボタンの状態を再設定する
            updateButtonEnable()

        End If

    End Sub

    ' US15393 Start
    ' ----------------------------------------------------------------------------
    ' 機能       ：一括削除ボタンが押されたときに実行される処理です
    ' 返り値     ：
    ' 機能説明   ：ICカード設定の項目全てを削除する機能です
    ' 備考       ：
    ' ----------------------------------------------------------------------------
    Private Sub btnDelete_ICCard_Acs_Click(sender As Object, e As EventArgs) Handles btnDelete_ICCard_Acs.Click

        ' Same positional pairing as in the bulk input handler: entry n of m_EditUserList is
        ' compared against entry n of m_OriginalUserList.
        Dim iPageno As Integer

        'ページ番号の初期化を行う
        iPageno = 0

        ' There is no dialog or confirmation step; the click immediately clears the selected card
        ' type's ID for every edited user.
        For Each oEditUser As CUserInfo In m_EditUserList

            ' The original user only decides whether the flag becomes Delete or NoData; the edited
            ' user's own current value does not affect the flag.
            DeleteICcardData(oEditUser, m_OriginalUserList(iPageno))
            'ページ番号を加算する
            iPageno = iPageno + 1

        Next

        '画面上部のリフレッシュボタンがクリックされたときと同じイベントが処理を実行する
        'リストビュー中身の再表示及びエラーカウントの再表示を行う
        UpdateICCardSettingList()

        '上部ボタンの状態を再設定する
        updateButtonEnable()

    End Sub
    ' US15393 End

    ' US15404 S
    ' ----------------------------------------------------------------------------
    ' 機能       ：ICカード設定の項目をクリックしたときに実行される処理です
    ' 返り値     ：
    ' 機能説明   ：選択されているカードの情報を変数に渡す機能です
    ' 備考       ：
    ' ----------------------------------------------------------------------------
    Private Sub lstICCardSetting_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstICCardSetting.SelectedIndexChanged
        ' When the selection is cleared, the count is zero and both fields keep their previous
        ' values, so the bulk buttons still act on the last type that was selected.
        If Me.lstICCardSetting.SelectedItems.Count > 0 Then
            '選択されているカードのタイプ（顔拡張、指拡張、その他など）
            m_SelectedICCardType = GetCardType(Convert.ToString(Me.lstICCardSetting.SelectedItems(0).Tag))

            '20141001_Add_S
            m_SelectedDispICCardType = Me.lstICCardSetting.SelectedItems(0).Text
            '20141001_Add_E
        End If

        ' Runs on every selection change, including a change to no selection, so button states
        ' always follow the list.
        updateButtonEnable()
    End Sub
    ' US15404 E

    '２０１３／０１／２９　ＡＣＳ機能追加対応
    ' ----------------------------------------------------------------------------
    ' 機能       ：カードＩＤの入力を行う処理です
    ' 返り値     ：
    ' 機能説明   ：ユーザに入力されたカードＩＤを指定されたカードタイプに設定する機能です
    ' 備考       ：
    ' ----------------------------------------------------------------------------
    Private Sub SetICcardData(ByVal sCardId As String, _
                              ByRef oEditUser As CUserInfo, _
                              ByVal oOriginalUser As CUserInfo _
                        )
        ' The card type comes from the form field, not from a parameter, so the field must be set
        ' before this is called. Each named branch does the same three things for its own field
        ' pair: it compares the original value, sets the edit flag, then stores the new ID and
        ' sets AuthDataType.
        Select Case m_SelectedICCardType
            ' For example, original AuthDataFelica "0123" with new ID "0123" gives NoChange, and
            ' new ID "0124" gives Replace.
            Case "Felica"                                                                                                      'カード登録種別がFelicaの場合
                ' The Visual Basic string = operator treats Nothing and an empty string as equal,
                ' so an original value of Nothing with an empty new ID also counts as unchanged.
                If oOriginalUser.UserAuthData.AuthDataFelica = sCardId Then                                             '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.FelicaEditFlag = EEditFlag.NoChange                                              'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.FelicaEditFlag = EEditFlag.Replace                                               'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataFelica = sCardId                                                         'FelicaのAuthDataに新カードIDの値を入れる
                ' AuthDataType is overwritten on every call, so it names the type written most
                ' recently, not every type the user holds.
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Felica                             'AuthDataTypeにFelicaを入れる
            ' The internal name Mifare pairs with the Item_TypeA resource in GetDispCardType and
            ' GetCardType, but here it writes the Mifare fields.
            Case "Mifare"                                                                                                      'カード登録種別がMifareの場合
                If oOriginalUser.UserAuthData.AuthDataMifare = sCardId Then                                             '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.MifareEditFlag = EEditFlag.NoChange                                              'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.MifareEditFlag = EEditFlag.Replace                                               'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataMifare = sCardId                                                         'MifareのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Mifare                             'AuthDataTypeにMifareを入れる
            ' Hid and HidIClass are separate branches with separate data fields, flags and
            ' AuthDataType values.
            Case "Hid"                                                                                                         'カード登録種別がHidの場合
                If oOriginalUser.UserAuthData.AuthDataHid = sCardId Then                                                '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.HidEditFlag = EEditFlag.NoChange                                                 'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.HidEditFlag = EEditFlag.Replace                                                  'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataHid = sCardId                                                            'HidのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Hid                                'AuthDataTypeにHidを入れる

            ' The case label uses "HidIClass" while the properties and the enum member use the
            ' spelling HidiClass.
            Case "HidIClass"                                                                                                        'カード登録種別がHidIClassの場合
                If oOriginalUser.UserAuthData.AuthDataHidiClass = sCardId Then                                              '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.HidiClassEditFlag = EEditFlag.NoChange                                               'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.HidiClassEditFlag = EEditFlag.Replace                                                'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataHidiClass = sCardId                                                          'HidIClassのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidiClass                              'AuthDataTypeにHidIClassを入れる

            ' The label FcfGeneral maps to the AuthDataFcf field, the Fcf_GenEditFlag flag and the
            ' Fcf type, so the label and the member names differ.
            Case "FcfGeneral"                                                                                               'カード登録種別がFcfGeneralの場合
                If oOriginalUser.UserAuthData.AuthDataFcf = sCardId Then                                         '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.Fcf_GenEditFlag = EEditFlag.NoChange                                  'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.Fcf_GenEditFlag = EEditFlag.Replace                                   'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataFcf = sCardId                                                     'FcfGeneralのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Fcf                                'AuthDataTypeにFcfを入れる

            ' FcfCampus writes AuthDataFcfCam and Fcf_CamEditFlag and sets the Cam enum member.
            Case "FcfCampus"                                                                                                        'カード登録種別がFcfCampusの場合
                If oOriginalUser.UserAuthData.AuthDataFcfCam = sCardId Then                                         '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.Fcf_CamEditFlag = EEditFlag.NoChange                                  'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.Fcf_CamEditFlag = EEditFlag.Replace                                   'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataFcfCam = sCardId                                                     'FcfCampusのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Cam                                'AuthDataTypeにCamを入れる

            ' Follows the same compare, flag, store pattern using the Ssfc field set.
            Case "Ssfc"                                                                                               'カード登録種別がSsfcの場合
                If oOriginalUser.UserAuthData.AuthDataSsfc = sCardId Then                                        '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.SsfcEditFlag = EEditFlag.NoChange                                     'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.SsfcEditFlag = EEditFlag.Replace                                      'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataSsfc = sCardId                                                     'SsfcのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Ssfc                               'AuthDataTypeにSsfcを入れる

            '2014/01/17 Add for 00000690 Start
            Case "FelicaPrivate"                                                                                            'カード登録種別がFelicaPrivateの場合
                ' FelicaPrivate has its own field and flag and does not touch the plain Felica
                ' values.
                If oOriginalUser.UserAuthData.AuthDataFelicaPrivate = sCardId Then                             '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.FelicaPrivateEditFlag = EEditFlag.NoChange                              'EditFlagの設定にNo Changeを入れる
                Else                                                                                                       '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.FelicaPrivateEditFlag = EEditFlag.Replace                               'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataFelicaPrivate = sCardId                                         'FelicaPrivateのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate                     'AuthDataTypeにFelicaPrivateを入れる
            '2014/01/17 Add for 00000690 End

            '2014/05/22 Add Start
            Case "LegicPid"                                                                                                 'カード登録種別がLegicPidの場合
                ' LegicPid is handled here and in DeleteICcardData, but GetDispCardType and
                ' GetCardType have no LegicPid entry, so it reaches them only as an unchanged
                ' pass-through string.
                If oOriginalUser.UserAuthData.AuthDataLegicPid = sCardId Then                                               '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.LegicPidEditFlag = EEditFlag.NoChange                                                'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.LegicPidEditFlag = EEditFlag.Replace                                                 'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataLegicPid = sCardId                                                               'LegicPidのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.LegicPid                                   'AuthDataTypeにLegicPidを入れる
            ' MifarePid is separate from Mifare and uses its own field, flag and enum member.
            Case "MifarePid"                                                                                                'カード登録種別がMifarePidの場合
                If oOriginalUser.UserAuthData.AuthDataMifarePid = sCardId Then                                              '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.MifarePidEditFlag = EEditFlag.NoChange                                               'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.MifarePidEditFlag = EEditFlag.Replace                                                'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataMifarePid = sCardId                                                              'MifarePidのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MifarePid                                  'AuthDataTypeにMifarePidを入れる
            '2014/05/22 Add End

            '2014/09/26 Add for 00002228 Start
            Case "Multiple"                                                                                                 'カード登録種別がMultipleの場合
                ' Multiple is stored in its own field like the other named types.
                If oOriginalUser.UserAuthData.AuthDataMultiple = sCardId Then                                               '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.MultipleEditFlag = EEditFlag.NoChange                                                'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.MultipleEditFlag = EEditFlag.Replace                                                 'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataMultiple = sCardId                                                               'MultipleのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Multiple                                   'AuthDataTypeにMultipleを入れる
                '2014/09/26 Add for 00002228 End

                ' ↓2017/02/23 Add Start For NFC Android
            Case "Android"                                                                                                 'カード登録種別がAndroidの場合
                ' Android follows the same pattern using the AuthDataAndroid field.
                If oOriginalUser.UserAuthData.AuthDataAndroid = sCardId Then                                               '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                    oEditUser.UserAuthData.AndroidEditFlag = EEditFlag.NoChange                                                'EditFlagの設定にNo Changeを入れる
                Else                                                                                                               '旧カードIDと新カードIDが別である場合
                    oEditUser.UserAuthData.AndroidEditFlag = EEditFlag.Replace                                                 'EditFlagの設定にReplaceを入れる
                End If
                oEditUser.UserAuthData.AuthDataAndroid = sCardId                                                               'AndroidのAuthDataに新カードIDの値を入れる
                oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Android                                   'AuthDataTypeにAndroidを入れる
                ' ↑2017/02/23 Add End For NFC Android

                '20141001_Add_S
                '【追加】ExtraCardType対応
            Case Else
                ' Every ExtraCardType variant shares the single AuthDataOther field and
                ' ExtraCardEditFlag, so entering an ID for one extra type overwrites the value
                ' held for any other extra type. A type that is neither listed above nor an extra
                ' type changes no per-type field, flag or AuthDataType.
                If IsExtraCardType(m_SelectedICCardType) Then
                    If oOriginalUser.UserAuthData.AuthDataOther = sCardId Then                      '旧カードIDと新カードIDが同一である場合 EditFlagの設定がNo Changeの場合を指す
                        oEditUser.UserAuthData.ExtraCardEditFlag = EEditFlag.NoChange               'EditFlagの設定にNo Changeを入れる
                    Else                                                                            '旧カードIDと新カードIDが別である場合
                        oEditUser.UserAuthData.ExtraCardEditFlag = EEditFlag.Replace                'EditFlagの設定にReplaceを入れる
                    End If
                    oEditUser.UserAuthData.AuthDataOther = sCardId                                  'AuthDataにユーザーに入力されたIDを設定
                    oEditUser.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.ExtraCard  'AuthDataTypeにExtraCardを入れる
                End If
                '20141001_Add_E
        End Select
        ' Runs after the Select for every card type, including the unmatched case, so AuthData
        ' always ends up holding the most recently entered ID.
        oEditUser.UserAuthData.AuthData = sCardId
    End Sub

    '２０１３／０１／２９　ＡＣＳ機能追加対応
    ' ----------------------------------------------------------------------------
    ' 機能       ：カードＩＤの削除を行う処理です
    ' 返り値     ：
    ' 機能説明   ：カードＩＤを削除する機能です
    ' 備考       ：
    ' ----------------------------------------------------------------------------
    Private Sub DeleteICcardData(ByRef oEditUser As CUserInfo, _
                                ByVal oOriginalUser As CUserInfo _
                          )
        ' Dispatches on the same form field as SetICcardData. Unlike that method, this one leaves
        ' AuthData and AuthDataType unchanged.
        Select Case m_SelectedICCardType
            ' The field is cleared first; for example, an original value "0123" gives Delete,
            ' while an original "" gives NoData, even if an ID was entered for it earlier in this
            ' session.
            Case "Felica"
                oEditUser.UserAuthData.AuthDataFelica = ""
                ' The original value's Length is read, so this branch requires that value not to
                ' be Nothing; the same holds for every branch below.
                If oOriginalUser.UserAuthData.AuthDataFelica.Length > 0 Then
                    oEditUser.UserAuthData.FelicaEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.FelicaEditFlag = EEditFlag.NoData
                End If
            ' Same clear-then-flag pattern, using the Mifare field and flag.
            Case "Mifare"
                oEditUser.UserAuthData.AuthDataMifare = ""
                If oOriginalUser.UserAuthData.AuthDataMifare.Length > 0 Then
                    oEditUser.UserAuthData.MifareEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.MifareEditFlag = EEditFlag.NoData
                End If
            ' Same pattern for Hid, without affecting the HidiClass values.
            Case "Hid"
                oEditUser.UserAuthData.AuthDataHid = ""
                If oOriginalUser.UserAuthData.AuthDataHid.Length > 0 Then
                    oEditUser.UserAuthData.HidEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.HidEditFlag = EEditFlag.NoData
                End If
            ' Same pattern for the HidiClass field and flag.
            Case "HidIClass"
                oEditUser.UserAuthData.AuthDataHidiClass = ""
                If oOriginalUser.UserAuthData.AuthDataHidiClass.Length > 0 Then
                    oEditUser.UserAuthData.HidiClassEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.HidiClassEditFlag = EEditFlag.NoData
                End If
            ' FcfGeneral clears AuthDataFcf and sets Fcf_GenEditFlag, matching the field pair used
            ' in SetICcardData.
            Case "FcfGeneral"
                oEditUser.UserAuthData.AuthDataFcf = ""
                If oOriginalUser.UserAuthData.AuthDataFcf.Length > 0 Then
                    oEditUser.UserAuthData.Fcf_GenEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.Fcf_GenEditFlag = EEditFlag.NoData
                End If
            ' FcfCampus clears AuthDataFcfCam and sets Fcf_CamEditFlag.
            Case "FcfCampus"
                oEditUser.UserAuthData.AuthDataFcfCam = ""
                If oOriginalUser.UserAuthData.AuthDataFcfCam.Length > 0 Then
                    oEditUser.UserAuthData.Fcf_CamEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.Fcf_CamEditFlag = EEditFlag.NoData
                End If
            ' Same pattern for the Ssfc field and flag.
            Case "Ssfc"
                oEditUser.UserAuthData.AuthDataSsfc = ""
                If oOriginalUser.UserAuthData.AuthDataSsfc.Length > 0 Then
                    oEditUser.UserAuthData.SsfcEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.SsfcEditFlag = EEditFlag.NoData
                End If
                '2014/01/17 Add for 00000690 Start
            Case "FelicaPrivate"
                ' Clears only the FelicaPrivate value; the plain Felica value is untouched.
                oEditUser.UserAuthData.AuthDataFelicaPrivate = ""                                                           'データを削除しEmptyにする
                If oOriginalUser.UserAuthData.AuthDataFelicaPrivate.Length > 0 Then                                         '旧データが存在する場合
                    oEditUser.UserAuthData.FelicaPrivateEditFlag = EEditFlag.Delete                                            'EditFlagの設定にDeleteを入れる
                Else                                                                                                        '旧データが存在しない場合
                    oEditUser.UserAuthData.FelicaPrivateEditFlag = EEditFlag.NoData                                            'EditFlagの設定にNoDataを入れる
                End If
                '2014/01/17 Add for 00000690 End
                '2014/05/22 Add Start
            Case "LegicPid"
                ' Same pattern for LegicPid.
                oEditUser.UserAuthData.AuthDataLegicPid = ""
                If oOriginalUser.UserAuthData.AuthDataLegicPid.Length > 0 Then
                    oEditUser.UserAuthData.LegicPidEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.LegicPidEditFlag = EEditFlag.NoData
                End If
            ' Same pattern for MifarePid.
            Case "MifarePid"
                oEditUser.UserAuthData.AuthDataMifarePid = ""
                If oOriginalUser.UserAuthData.AuthDataMifarePid.Length > 0 Then
                    oEditUser.UserAuthData.MifarePidEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.MifarePidEditFlag = EEditFlag.NoData
                End If
                '2014/05/22 Add End

                '2014/09/26 Add for 00002228 Start
            Case "Multiple"
                ' Same pattern for Multiple.
                oEditUser.UserAuthData.AuthDataMultiple = ""
                If oOriginalUser.UserAuthData.AuthDataMultiple.Length > 0 Then
                    oEditUser.UserAuthData.MultipleEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.MultipleEditFlag = EEditFlag.NoData
                End If
                '2014/09/26 Add for 00002228 End

                ' ↓2017/02/23 Add Start For NFC Android
            Case "Android"
                ' Same pattern for Android.
                oEditUser.UserAuthData.AuthDataAndroid = ""
                If oOriginalUser.UserAuthData.AuthDataAndroid.Length > 0 Then
                    oEditUser.UserAuthData.AndroidEditFlag = EEditFlag.Delete
                Else
                    oEditUser.UserAuthData.AndroidEditFlag = EEditFlag.NoData
                End If
                ' ↑2017/02/23 Add End For NFC Android

                '20141016_Add_S
            Case Else
                ' Unlike SetICcardData, this branch does not check IsExtraCardType, so any
                ' unlisted selection (including an empty one) clears AuthDataOther and sets
                ' ExtraCardEditFlag.
                oEditUser.UserAuthData.AuthDataOther = ""                                       '空文字でデータを削除する
                If oOriginalUser.UserAuthData.AuthDataOther.Length > 0 Then                     '何か文字列を検知した場合
                    oEditUser.UserAuthData.ExtraCardEditFlag = EEditFlag.Delete                 '削除フラグをDeleteに変更する
                Else                                                                            '削除対象がない場合
                    oEditUser.UserAuthData.ExtraCardEditFlag = EEditFlag.NoData                 '削除フラグをNoDataに変更する
                End If
                '20141016_Add_E
        End Select
    End Sub

    '20141031_Add_S
    ''' <summary>
    ''' 出力に表示するカードタイプの名称を返す
    ''' </summary>
    ''' <param name="sCardType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDispCardType(ByVal sCardType As String) As String

        '[US15383]認証方法規格化対応 Start
        Select Case sCardType
            ' Each internal name maps to a resource key, and GetCardType uses the same keys in
            ' reverse, so a display text produced here maps back to the same internal name.
            Case "Felica"
                Return CResourceUtility.getResource("Item_Felica")
            Case "Mifare"
                ' Mifare is displayed using the Item_TypeA resource, not a Mifare-named key.
                Return CResourceUtility.getResource("Item_TypeA")
            Case "Hid"
                Return CResourceUtility.getResource("Item_Hid")
            '[US15383]認証方法規格化対応 End
            Case "HidIClass"                                                                             'HidIclassはHid+iClassに対応
                ' HidIClass has its own resource, separate from the one used for Hid.
                Return CResourceUtility.getResource("Item_HidIClass")
            Case "FcfGeneral"
                ' The internal name FcfGeneral uses the Item_FcfGen key.
                Return CResourceUtility.getResource("Item_FcfGen")
            Case "FcfCampus"
                Return CResourceUtility.getResource("Item_FcfCampus")
            Case "Ssfc"                                                                      'Ssfcはせきゅりてぃまねーじゃーに対応
                ' Ssfc has its own resource text.
                Return CResourceUtility.getResource("Item_Ssfc")
                '2014/01/17 Add for 00000690 Start
            Case "FelicaPrivate"                                                                                        'FelicaPrivateはFelicaPrivateに対応
                ' FelicaPrivate has its own resource text.
                Return CResourceUtility.getResource("Item_FelicaPrivate")
                '2014/01/17 Add for 00000690 End
                '2014/05/22 Add Start
            Case "MifarePid"                                                                                                'MifarePidはMifarePidに対応
                ' There is no LegicPid case above this one, so "LegicPid" falls to Case Else and
                ' is returned unchanged.
                Return CResourceUtility.getResource("Item_MifarePid")
                '2014/05/22 Add End

                '2014/09/26 Add for 00002228 Start
            Case "Multiple"                                                                                                'Multipleは複数付与に対応
                ' Multiple maps to Item_Multiple, the same text returned below for one specific
                ' extra card type.
                Return CResourceUtility.getResource("Item_Multiple")
                '2014/09/26 Add for 00002228 End
                ' ↓2017/02/23 Add Start For NFC Android
            Case "Android"                                                                                                'AndroidはAndroidに変換
                ' Android maps to the Item_Android resource.
                Return CResourceUtility.getResource("Item_Android")
                ' ↑2017/02/23 Add End For NFC Android
            Case Else
                '2018/01/30 YP-2267 Mod Start
                If IsExtraCardType(sCardType) Then
                    'OmniKey5427CK(AU-205H)の場合でExtraCardType_143ならばMultipleを返す
                    If "OMNIKEY 5427CK (AU-205H)".Equals(m_AuthDeviceController.SelectedPluginID) AndAlso
                       sCardType = "ExtraCardType_143" Then
                        ' Returned only when the device controller's selected plugin ID equals the
                        ' literal above and the type is exactly "ExtraCardType_143"; any other
                        ' extra type or plugin falls through to return the raw type name.
                        Return CResourceUtility.getResource("Item_Multiple")
                    End If

                End If
                ' Unlisted names, such as "ExtraCardType_5" or "LegicPid", are shown as the
                ' internal string itself.
                Return sCardType
                '2018/01/30 YP-2267 Mod End
        End Select
    End Function
    '20141031_Add_E

    ' UStity1 ADD Start
    '20141003_Add_S
    ''' <summary>
    ''' 指定されたカードタイプがExtraCardTypeか否かを返す
    ''' </summary>
    ''' <param name="sCardType"></param>
    ''' <returns>True:ExtraCardTypeである，False:ExtraCardTypeではない</returns>
    ''' <remarks></remarks>
    Public Function IsExtraCardType(ByVal sCardType As String) As Boolean
        'データがない場合
        If sCardType Is Nothing OrElse "".Equals(sCardType) Then
            ' A Nothing or empty type is never treated as an extra card type, so SetICcardData's
            ' Case Else does nothing for it.
            Return False
        End If
        'ExtraCardTypeでもない場合
        If Not sCardType.StartsWith("ExtraCardType") Then
            ' StartsWith with no comparison argument is case-sensitive, so "ExtraCardType_143"
            ' passes but "extracardtype_143" does not; the prefix alone is enough, even with no
            ' suffix.
            Return False
        End If
        ' Reached only for a non-empty string that begins with the exact prefix.
        Return True
    End Function
    '20141003_Add_E
    ' UStity1 ADD End

    '20141105_Add_S
    ''' <summary>
    ''' 入力されたカードタイプの内部値を返す
    ''' </summary>
    ''' <param name="sDispCardType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCardType(ByVal sDispCardType As String) As String
        ' The Case expressions are not constants, so they are evaluated at run time in order,
        ' calling getResource each time until one matches. The first match wins if two resources
        ' share the same text.
        Select Case sDispCardType
            ' The selection handler passes the row's Tag through Convert.ToString, which turns a
            ' Nothing Tag into an empty string; an empty string matches no Case and comes back
            ' empty.
            Case CResourceUtility.getResource("Item_Felica")
                Return "Felica"
            ' The Item_TypeA text maps back to Mifare, mirroring GetDispCardType.
            Case CResourceUtility.getResource("Item_TypeA")
                Return "Mifare"
            Case CResourceUtility.getResource("Item_Hid")
                Return "Hid"
            ' The HidIClass mapping is checked after Hid; both rely on different resource texts.
            Case CResourceUtility.getResource("Item_HidIClass")
                Return "HidIClass"
            Case CResourceUtility.getResource("Item_FcfGen")
                Return "FcfGeneral"
            Case CResourceUtility.getResource("Item_FcfCampus")
                Return "FcfCampus"
            ' The Item_Ssfc text maps back to Ssfc.
            Case CResourceUtility.getResource("Item_Ssfc")
                Return "Ssfc"
            ' The Item_FelicaPrivate text maps back to FelicaPrivate.
            Case CResourceUtility.getResource("Item_FelicaPrivate")
                Return "FelicaPrivate"
            Case CResourceUtility.getResource("Item_MifarePid")
                Return "MifarePid"
            ' Because GetDispCardType can show Item_Multiple for "ExtraCardType_143", that text
            ' passed back in here yields "Multiple", not the extra type.
            Case CResourceUtility.getResource("Item_Multiple")
                Return "Multiple"
                ' ↓2017/02/23 Add Start For NFC Android
            Case CResourceUtility.getResource("Item_Android")   'カード登録種別がAndroidの場合
                ' The Item_Android text maps back to Android.
                Return "Android"
                ' ↑2017/02/23 Add End For NFC Android
            Case Else
                ' Unmatched input is returned unchanged, so raw names such as "ExtraCardType_143"
                ' or "LegicPid" pass through to SetICcardData and DeleteICcardData as they are.
                Return sDispCardType
        End Select
    End Function
    '20141105_Add_E
#End Region

End Class
End Namespace
