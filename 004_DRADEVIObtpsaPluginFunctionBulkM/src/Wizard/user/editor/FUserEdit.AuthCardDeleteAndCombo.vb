' Handles the per-card delete buttons, the combo setup and a few control events of a bulk
' user-edit form. Each delete handler reads m_OriginalUserList to decide whether the card data
' came from an import. It then writes one of two results into every user in m_EditUserList. The
' first clears the data to "" and flags it EditAfterImport. The second sets the data to "0" and
' flags it Delete. After that it updates the card's status label, sets m_IsDeletFlag and calls
' updateButtonEnable. InitCombo fills the track and address-manual-input combos and reads
' m_OriginalUserList, so that list has to be filled before it runs.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

    ' ManagerからDelete OnlneFlg
#Region "Acsカード PID削除ボタン押下処理"
    ''' <summary>
    ''' Mifareカード削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_MifarePid_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_MifarePid_Acs.Click

        '①既存データを取得
        Dim orgEditFlag As v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        ' depList collects the distinct per-card edit flags of original users that hold a Mifare
        ' PID, keyed by the flag's name. Duplicate keys overwrite, so three users flagged
        ' EditAfterImport, EditAfterImport and Add give two keys. The card data stored as the
        ' value is never read below.
        Dim depList As Hashtable = New Hashtable
        For Each orgUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList
            If orgUserInfo.UserAuthData.IsMifarePid Then
                depList(orgUserInfo.UserAuthData.MifarePidEditFlag.ToString()) = orgUserInfo.UserAuthData.AuthDataMifarePid
            End If
        Next

        ' The start value is the first original user's user-level EditFlag, so m_OriginalUserList
        ' needs at least one entry. Any collected card flag that differs demotes the result to
        ' NoEdit, and nothing sets it back, so the order of Hashtable keys does not matter. For
        ' example, a first user at EditAfterImport with keys {EditAfterImport} stays
        ' EditAfterImport. With keys {EditAfterImport, Add} it becomes NoEdit. If no user holds a
        ' Mifare PID, the first user's flag is kept unchanged.
        orgEditFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In depList.Keys
            ' The keys are enum names made by ToString, so Enum.Parse turns them back into
            ' EEditFlag values for the comparison.
            If orgEditFlag <> CType([Enum].Parse(GetType(v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), _
                     Convert.ToString(key)), v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag) Then
                orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
        Next

        '編集リストに格納する値を設定する
        If (orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport) Then
            ' --既存データを削除した場合

            'インポートで追加されたデータの場合、データは削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                ' Import case: only the auth-data flags change and the user-level EditFlag is left
                ' as it was. The card data becomes an empty string and the label shows the
                ' no-entry text.
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.MifarePidEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.AuthDataMifarePid = ""
            Next
            lblRegstStatus_MifarePid.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            '②削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                ' Every other case, including NoEdit from mixed flags, marks the user and auth
                ' data as Edit and the card flag as Delete. The data is set to "0", so the removal
                ' is recorded as a deletion rather than a plain clear.
                editUserInfo.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.MifarePidEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                editUserInfo.UserAuthData.AuthDataMifarePid = "0"
            Next
            lblRegstStatus_MifarePid.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' ManagerからDelete OnlneFlg
        m_IsDeletFlag = True
        ' Both branches end by setting the delete flag and refreshing the buttons, so the button
        ' state is recomputed after every delete click.
        Call updateButtonEnable()
    End Sub
    ''' <summary>
    ''' Legicカード削除　
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_LegicPid_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_LegicPid_Acs.Click
        '①既存データを取得
        Dim orgEditFlag As v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        ' Same steps as the Mifare handler, using IsLegicPid, LegicPidEditFlag, AuthDataLegicPid
        ' and the Legic status label.
        Dim depList As Hashtable = New Hashtable
        For Each orgUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList
            If orgUserInfo.UserAuthData.IsLegicPid Then
                depList(orgUserInfo.UserAuthData.LegicPidEditFlag.ToString()) = orgUserInfo.UserAuthData.AuthDataLegicPid
            End If
        Next

        ' As for Mifare, the import branch runs only if the first user's EditFlag is
        ' EditAfterImport and every collected Legic flag equals it.
        orgEditFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In depList.Keys
            If orgEditFlag <> CType([Enum].Parse(GetType(v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), _
                     Convert.ToString(key)), v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag) Then
                orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
        Next

        '編集リストに格納する値を設定する
        If (orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport) Then
            ' --既存データを削除した場合

            'インポートで追加されたデータの場合、データは削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.LegicPidEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.AuthDataLegicPid = ""
            Next
            lblRegstStatus_LegicPid.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            '②削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.LegicPidEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                editUserInfo.UserAuthData.AuthDataLegicPid = "0"
            Next
            lblRegstStatus_LegicPid.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' ManagerからDelete OnlneFlg
        m_IsDeletFlag = True
        Call updateButtonEnable()
    End Sub
    ''' <summary>
    ''' HIDIClassカード削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_HidiClass_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_HidiClass_Acs.Click
        '①既存データを取得
        Dim orgEditFlag As v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        ' Same steps as the Mifare handler, applied to the HID iClass fields and the HidiClass
        ' status label.
        Dim depList As Hashtable = New Hashtable
        For Each orgUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList
            If orgUserInfo.UserAuthData.IsHidiClass Then
                depList(orgUserInfo.UserAuthData.HidiClassEditFlag.ToString()) = orgUserInfo.UserAuthData.AuthDataHidiClass
            End If
        Next

        ' The first original user's user-level flag is compared with the per-card HidiClass flags,
        ' so one mismatch yields NoEdit and the delete branch.
        orgEditFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In depList.Keys
            If orgEditFlag <> CType([Enum].Parse(GetType(v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), _
                     Convert.ToString(key)), v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag) Then
                orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
        Next

        '編集リストに格納する値を設定する
        If (orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport) Then
            ' --既存データを削除した場合

            'インポートで追加されたデータの場合、データは削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.HidiClassEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.AuthDataHidiClass = ""
            Next
            lblRegstStatus_HidiClass.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            '②削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.HidiClassEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                editUserInfo.UserAuthData.AuthDataHidiClass = "0"
            Next
            lblRegstStatus_HidiClass.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' ManagerからDelete OnlneFlg
        m_IsDeletFlag = True
        Call updateButtonEnable()
    End Sub
    ''' <summary>
    ''' Felica削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_FelicaPrivate_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_FelicaPrivate_Acs.Click
        '①既存データを取得
        Dim orgEditFlag As v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        ' Same steps as the Mifare handler, applied to the FeliCa private fields and the
        ' FelicaPrivate status label.
        Dim depList As Hashtable = New Hashtable
        For Each orgUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList
            If orgUserInfo.UserAuthData.IsFelicaPrivate Then
                depList(orgUserInfo.UserAuthData.FelicaPrivateEditFlag.ToString()) = orgUserInfo.UserAuthData.AuthDataFelicaPrivate
            End If
        Next

        ' The result stays EditAfterImport only when it is the first user's flag and every
        ' collected FeliCa flag matches it.
        orgEditFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In depList.Keys
            If orgEditFlag <> CType([Enum].Parse(GetType(v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), _
                     Convert.ToString(key)), v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag) Then
                orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
        Next

        '編集リストに格納する値を設定する
        If (orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport) Then
            ' --既存データを削除した場合

            'インポートで追加されたデータの場合、データは削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.FelicaPrivateEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.AuthDataFelicaPrivate = ""
            Next
            lblRegstStatus_FelicaPrivate.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            '②削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                editUserInfo.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.FelicaPrivateEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                editUserInfo.UserAuthData.AuthDataFelicaPrivate = "0"
            Next
            lblRegstStatus_FelicaPrivate.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' ManagerからDelete OnlneFlg
        m_IsDeletFlag = True
        Call updateButtonEnable()
    End Sub
    ''' <summary>
    ''' Other ロスト追加
    ''' ロスト機能実装済
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>新規追加 2012/11/22</remarks>
    Private Sub btnDelete_OtherIc_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_OtherIc_Acs.Click
        '①既存データを取得
        Dim depList As Hashtable = New Hashtable
        Dim orgEditFlag As v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag
        For Each orgUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList
            ' Unlike the other card types, users are picked by their OtherIcEditFlag being Add,
            ' NoEdit or Edit, not by an Is… property. The key collected is OtherIcEditFlag.
            If orgUserInfo.UserAuthData.OtherIcEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Or orgUserInfo.UserAuthData.OtherIcEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit Or orgUserInfo.UserAuthData.OtherIcEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit Then
                depList(orgUserInfo.UserAuthData.OtherIcEditFlag.ToString()) = orgUserInfo.UserAuthData.AuthDataOther
            End If
        Next

        ' Keys here can only be Add, NoEdit or Edit, and each of these differs from
        ' EditAfterImport. The import branch is therefore taken only when no original user carries
        ' one of those three flags and the first user's EditFlag is EditAfterImport. For example,
        ' one user flagged Add gives key "Add", which demotes the result to NoEdit and leads to
        ' the delete branch.
        orgEditFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In depList.Keys
            If orgEditFlag <> CType([Enum].Parse(GetType(v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), _
                     Convert.ToString(key)), v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag) Then
                orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End If
        Next

        '編集リストに格納する値を設定する
        If (orgEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport) Then
            ' --既存データを削除した場合

            'インポートで追加されたデータの場合、データは削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                ' Import case for the other IC card: AuthDataOther is emptied and only the
                ' auth-data flags become EditAfterImport.
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.OtherIcEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.EditAfterImport
                editUserInfo.UserAuthData.AuthDataOther = ""
            Next
            lblRegstStatus_OtherIc.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            '②削除
            For Each editUserInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_EditUserList
                ' Delete case for the other IC card: user and auth data become Edit,
                ' OtherIcEditFlag becomes Delete and AuthDataOther is set to "0".
                editUserInfo.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.EditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Edit
                editUserInfo.UserAuthData.OtherIcEditFlag = v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                editUserInfo.UserAuthData.AuthDataOther = "0"
            Next
            lblRegstStatus_OtherIc.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' ManagerからDelete OnlneFlg
        m_IsDeletFlag = True
        Call updateButtonEnable()
    End Sub
#End Region

#Region "Acsカード ID追加"
    ''' <summary>
    ''' Acsカード ID追加
    ''' クラス名：FUserEdit.vb
    ''' </summary>
    ''' <param name="origialData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getCardUserID(ByVal origialData As String) As String
        ' Returns the first 32 characters of the card data. Nothing is returned as Nothing, and a
        ' shorter string comes back unchanged. A 40-character value yields its first 32
        ' characters, while a 20-character value is returned whole.
        If origialData Is Nothing OrElse origialData.Length < 32 Then
            Return origialData
        End If
        Dim array As String = origialData.Substring(0, 32)
        Return array
    End Function

#End Region
    ''' <summary>
    ''' TrackInfoListプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrackInfoList() As v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection
        Set(ByVal Value As v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection)
            ' Plain field-backed property. InitCombo takes its track collection as a parameter and
            ' does not read this property.
            Me.m_TrackinfoList = Value
        End Set
        Get
            Return Me.m_TrackinfoList
        End Get
    End Property
    ''' <summary>
    ''' コンボ初期化
    ''' </summary>
    ''' <param name="objTrackInfoCollection"></param>
    ''' <remarks></remarks>
    Public Sub InitCombo(ByVal objTrackInfoCollection As v3.DataObjectV30B.Device.UserAuth.CTrackInfoCollection)

        ' Tracks are listed only while the combo is enabled. Names are appended to whatever items
        ' it already holds, in collection order.
        If cmbTracks.Enabled Then
            For Each objTrackInfo As v3.DataObjectV30B.Device.UserAuth.CTrackInfo In objTrackInfoCollection
                Dim objTrackSetting As v3.DataObjectV30B.Device.UserAuth.Parameter.CTrackSetting = objTrackInfo.TrackSetting
                cmbTracks.Items.Add(objTrackSetting.TrackName)
                objTrackSetting = Nothing
            Next
            ' The blank entry is inserted after the loop so it is always at index 0. Selecting it
            ' means no track is chosen at first. With an empty collection the combo holds only the
            ' blank.
            cmbTracks.Items.Insert(0, "")
            If cmbTracks.Items.Count > 0 Then
                cmbTracks.SelectedIndex = 0
            End If
        End If
        '--AddressManualInput--
        Dim hashList As Hashtable
        Dim arrayForCombobox As ArrayList

        'バルク登録の時、変化は一つのみの場合、コンボボックスは変化ことがなく繰り返す(変化はlistが２つのみの時、１つのlistだけある場合コンボボックスに表示されて、選択ボタルも表示される)
        hashList = New Hashtable
        For Each userInfo As v3.DataObjectV30B.Device.UserAuth.CUserInfo In m_OriginalUserList

            ' Each distinct EnableAddressManualInput value among the original users becomes one
            ' key. The stored "1" is never read, so Count equals the number of distinct settings.
            hashList(userInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput) = "1"

        Next
        arrayForCombobox = New ArrayList

        ' なし（Undefined）と "変化なし"があるために、ListS count>1
        If hashList.Count > 1 Then
            ' The Undefined item is offered only when users disagree. For example, users set On,
            ' On and Off give two keys, so the list is Undefined, Permission, FaxOnly,
            ' Prohibition. Users all set On give one key and the list has only the three fixed
            ' items. An empty user list adds no blank.
            arrayForCombobox.Add(New v2.Library.Combo.CComboBoxListItem("", CResourceUtility.getResource("Undefined")))
        End If
        arrayForCombobox.Add(New v2.Library.Combo.CComboBoxListItem("On", CResourceUtility.getResource("Permission")))
        arrayForCombobox.Add(New v2.Library.Combo.CComboBoxListItem("FaxOnly", CResourceUtility.getResource("FaxOnly")))
        arrayForCombobox.Add(New v2.Library.Combo.CComboBoxListItem("Off", CResourceUtility.getResource("Prohibition")))

        ' DisplayMember and ValueMember name the item properties used for shown text and selected
        ' value. For example, "FaxOnly" is the value and the FaxOnly resource is the text.
        Me.cmbAddressManualInput.DataSource = arrayForCombobox
        Me.cmbAddressManualInput.DisplayMember = "DisplayMember"
        Me.cmbAddressManualInput.ValueMember = "ValueMember"
        ' The handlers are attached after the data binding, so setting DataSource does not run
        ' them during setup. Each further InitCombo call adds another subscription, and the
        ' handler then runs once per subscription.
        AddHandler Me.cmbAddressManualInput.SelectedValueChanged, AddressOf afterManualInputComboChanged

        AddHandler Me.cmbEmpowermentAdminType.SelectedValueChanged, AddressOf afterEmpowermentAdminTypeComboChanged

    End Sub

    ''' <summary>
    ''' AccountStopチェックボックスUI制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkEdittAccountStop_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdittAccountStop_Acs.CheckedChanged
        ' The AccountStop value box can be changed only while its edit checkbox is ticked, and it
        ' is disabled again when that box is cleared.
        If chkEdittAccountStop_Acs.Checked Then
            chkAccountStop_Acs.Enabled = True
        Else
            chkAccountStop_Acs.Enabled = False
        End If
    End Sub


    Private Sub chkEmpowermentEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmpowermentEdit_Acs.CheckedChanged
        ' Each toggle of the empowerment edit checkbox reruns SetControlEnable, so control
        ' enabling follows the checkbox state.
        Me.SetControlEnable()
    End Sub

    Private Sub FUserEdit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, including when the user returns from another window, so focus
        ' always goes back to the user name box.
        txtUserName.Focus()
    End Sub

    Private Sub dgvFunctionLimit_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFunctionLimit.CellEnter
        ' Entering a cell in column 0 selects the whole current row. The check on Cells.Count
        ' guards the row access.
        If e.ColumnIndex = 0 Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            If dgv.Rows(e.RowIndex).Cells.Count > 0 Then
                dgv.CurrentRow.Selected = True
            End If
        ElseIf e.ColumnIndex = 1 Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            ' The match is on the exact type name, so only a plain DataGridViewComboBoxCell column
            ' qualifies. Sending F4 to the active window opens the combo's drop-down as soon as
            ' the cell is entered.
            If dgv.Columns(e.ColumnIndex).CellType.Name = "DataGridViewComboBoxCell" Then
                SendKeys.Send("{F4}")
            End If
        End If
    End Sub

End Class
End Namespace
