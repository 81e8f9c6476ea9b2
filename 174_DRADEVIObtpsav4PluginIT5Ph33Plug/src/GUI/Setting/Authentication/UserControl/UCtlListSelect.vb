' Lets the user choose a track name from a combo box, with an edit checkbox that decides whether
' the choice is used. InitCombo builds the list from a blank entry followed by the names of tracks
' not marked deleted. InitControl applies the shared checkbox and combo setup with the tooltip.
' SetData either shows the value and locks editing on, or blanks the combo and offers the
' checkbox, depending on objComboBox.Equals. GetData returns the value only while the checkbox is
' checked, and the CheckedChanged handler keeps the combo enabled only while it is checked.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Library.Logging.Utility
Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' リストコントロールの値をセットするユーザーコントロール
''' </summary>
Public Class UCtlListSelect

    ''' <summary>
    ''' ラベル設定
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
    ''' コントロールスタイル
    ''' </summary>
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.cmbData.DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            Me.cmbData.DropDownStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' コンボの初期化
    ''' </summary>
    Public Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)
        Dim objList As New CComboBoxListItemCollection

        '空白
        objList.Add(New CComboBoxListItem("", ""))

        'コレクションをセット
        For Each objTrackInfo As CTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting = objTrackInfo.TrackSetting

            ' Deleted tracks still in the collection are left out of the list.
            If Not objTrackInfo.IsDeleted Then

                objList.Add(New CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))

            End If
        Next

        '値をセット
        With Me.cmbData
            .BeginUpdate()
            '初期化
            .DataSource = Nothing
            ' DataSource is released before Items.Clear, because WinForms does not allow changing
            ' Items while a data source is bound.
            .Items.Clear()
            'コレクションをセット
            .DataSource = objList
            'プロパティのセット
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
            .EndUpdate()
        End With

    End Sub
    ''' <summary>
    ''' コントロールの初期処理
    ''' </summary>
    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip)
        '定数
        CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        CComboBox.InitControl(Nothing, Me.cmbData, Me.lblTitle_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' セッティング情報の設定
    ''' </summary>
    ''' <param name="strData">選択値</param>
    Public Sub SetData(ByVal strData As String, ByVal objComboBox As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CComboBox)
        If objComboBox.Equals Then
            With Me.cmbData
                .SelectedValue = strData
                ' A value with no matching list item leaves SelectedValue as Nothing, so the raw
                ' string is put in the text instead.
                If .SelectedValue Is Nothing Then
                    .Text = strData
                End If
                .Enabled = True
            End With
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' Selects the blank item added by InitCombo; the Text fallback covers a list without
            ' it.
            With Me.cmbData
                .SelectedValue = ""
                If .SelectedValue Is Nothing Then
                    .Text = ""
                End If
                .Enabled = False
            End With

            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With

        End If

    End Sub

    ''' <summary>
    ''' セッティング情報の取得
    ''' </summary>
    ''' <param name="strData">選択値</param>
    Public Sub GetData(ByRef strData As String, ByRef objComboBox As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CComboBox)

        If Me.chkEdit_Acs.Checked Then
            With Me.cmbData
                ' CStr of Nothing stays Nothing, which means no list item is selected, so the
                ' typed text is returned instead.
                strData = CStr(.SelectedValue)
                If strData Is Nothing Then
                    strData = .Text
                End If
            End With

            objComboBox.Equals = True
            objComboBox.CheckState = CheckState.Checked
        Else
            ' Unchecked returns an empty value and clears Equals, but leaves
            ' objComboBox.CheckState as it was.
            strData = ""
            objComboBox.Equals = False
        End If

    End Sub

    ''' <summary>
    ''' コントロール制御判定
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        Me.cmbData.Enabled = chkEdit_Acs.Checked
    End Sub

End Class
End Namespace
