' Offers one text value for editing through a combo box guarded by an edit checkbox. InitCombo
' fills the list from the track collection, starting with a blank entry. SetData selects the
' incoming value or falls back to free text, and GetData returns the selection only while the
' checkbox is ticked. The CComboBox parameter carries the edit state both ways: on load its Equals
' flag decides whether the checkbox is hidden, and GetData writes Equals and CheckState back from
' the checkbox.
Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlListSelect

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' 制限設定部のラベル
    ''' </summary>
    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTitle_Acs.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' 管理グループ名DropDownコントロールスタイル
    ''' </summary>
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            ' Exposing the combo's style lets callers allow typed values, which SetData and
            ' GetData handle through Text when no list item matches.
            Return Me.cmbData.DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            Me.cmbData.DropDownStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' 管理グループ名を設定
    ''' </summary>
    ''' <param name="objTrackInfoCollection">TRAC情報</param>
    ''' <remarks>なし</remarks>
    Public Sub InitCombo(ByVal objTrackInfoCollection As DataObjectV401.Device.UserAuth.CTrackInfoCollection)
        ' Each item uses TrackName as both display and value, so SelectedValue returns the track
        ' name itself.
        Dim acsItemList As New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItemCollection
        'CollectionをComboBoxにbind
        '1件目を空行にセット
        acsItemList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))
        ' Tracks marked deleted are skipped. Duplicate names each get their own row.
        For Each objTrackInfo As DataObjectV401.Device.UserAuth.CTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting = objTrackInfo.TrackSetting
            '削除扱いではないTrack情報の設定のみリストに加える
            If objTrackInfo.IsDeleted = False Then
                acsItemList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
            End If

            objTrackSetting = Nothing
        Next

        With Me.cmbData
            ' BeginUpdate and EndUpdate suspend repainting while the list is swapped.
            .BeginUpdate()

            'プロパティクリア
            .DataSource = Nothing
            ' The old DataSource is cleared first because Items cannot be changed while the combo
            ' is bound.
            .Items.Clear()
            'ComboBoxにリストを設定
            .DataSource = acsItemList
            '表示部をDisplayMemberで指定したオブジェクトのプロパティにする
            .DisplayMember = "DisplayMember"
            '選択項目をValueMemberで指定したオブジェクトのプロパティにする
            .ValueMember = "ValueMember"

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objToolTip">ToolTip</param>
    ''' <returns>なし</returns>
    ''' <remarks></remarks>
    Public Sub InitControl(ByRef objToolTip As ToolTip)

        'ToolTip設定
        Call UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, _
                                                    Me.cmbData, _
                                                    Me.lblTitle_Acs, _
                                                    objToolTip)

    End Sub

    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <param name="strData">データ</param>
    ''' <returns>なし</returns>
    Public Sub SetData(ByVal strData As String, _
                       ByVal objComboBox As Setting.Authentication.Parameter.CComboBox)

        '2010.02.16 同一バンドルの編集可否設定がされていた場合は項目の選択肢は存在しない・編集可否チェックボックスは非表示
        If objComboBox.Equals = True Then
            ' Selecting by value finds nothing for a string that is not in the list, which leaves
            ' SelectedValue Nothing. The Text fallback then shows the raw string instead.
            With Me.cmbData
                .SelectedValue = strData
                If .SelectedValue Is Nothing Then .Text = strData
                .Enabled = True
            End With

            ' Checked and hidden means GetData always returns the combo value for this field.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' An empty string selects the blank first row added by InitCombo; the Text fallback
            ' covers a list without that row.
            With Me.cmbData
                .SelectedValue = ""
                If .SelectedValue Is Nothing Then .Text = ""
                .Enabled = False
            End With

            ' If this changes the state, the CheckedChanged handler also runs and keeps the combo
            ' disabled.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' 情報取得
    ''' </summary>
    ''' <param name="strData">データ参照先</param>
    ''' <returns>なし</returns>
    ''' <remarks>データ取得の時のみ親コントロールから呼び出される
    ''' </remarks>
    Public Sub GetData(ByRef strData As String, _
                       ByRef objComboBox As Setting.Authentication.Parameter.CComboBox)

        '非活性・未編集時は空
        If Me.chkEdit_Acs.Checked = True Then
            With Me.cmbData
                ' CStr of a missing selection gives Nothing, so a typed value that matches no item
                ' is taken from Text instead.
                strData = CStr(.SelectedValue)
                If strData Is Nothing Then strData = .Text
            End With

            '編集許可フラグをセット
            objComboBox.Equals = True

            'チェック状態を更新
            objComboBox.CheckState = CheckState.Checked

        Else
            ' When unticked, CheckState on objComboBox is set to Unchecked.
            strData = ""

            '編集許可フラグをセット
            objComboBox.Equals = False

            'チェック状態を更新
            objComboBox.CheckState = CheckState.Unchecked

        End If

    End Sub

    '表示制御
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' Mirrors the checkbox into the combo, including changes made by SetData, so an unticked
        ' box leaves the combo disabled.
        cmbData.Enabled = chkEdit_Acs.Checked
    End Sub

End Class
End Namespace
