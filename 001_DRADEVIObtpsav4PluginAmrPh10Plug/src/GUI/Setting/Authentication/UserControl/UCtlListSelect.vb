' Lets the user pick a track name from a combo box, under a caption and an edit check box.
' InitCombo fills the list with a blank entry followed by the names of tracks that are not
' deleted. SetData and GetData move a single string between the combo and the caller, and the
' Equals flag of the CComboBox parameter decides whether editing is on. The CheckedChanged handler
' keeps the combo enabled only while the edit box is ticked.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlListSelect

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Labelのテキスト
    ''' </summary>
    ''' <value>器画面に表示するLabelテキストをセットする</value>
    ''' <returns>現在表示されているLabelテキストを返す</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2006/03/01 Create
    ''' </history>
    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTitle_Acs.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' DropDownStyleプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.cmbData.DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            Me.cmbData.DropDownStyle = Value
        End Set
    End Property

#Region " Public Function "

    ''' <summary>
    ''' Comboの初期化
    ''' </summary>
    ''' <param name="objTrackInfoCollection">一覧リスト</param>
    ''' <remarks>2008/08/07 Create</remarks>
    Public Overloads Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)

        ' The blank entry at the top is the one SetData selects when it writes "", so an empty
        ' value always has a matching item.
        Dim ConboList As CComboBoxListItemCollection = New CComboBoxListItemCollection
        'アノニマスユーザー追加
        ConboList.Add(New CComboBoxListItem("", ""))

        For Each objTrackInfo As CTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As CTrackSetting = objTrackInfo.TrackSetting
            ' Deleted tracks are left out, and each item uses TrackName as both its display text
            ' and its value.
            If objTrackInfo.IsDeleted() = False Then
                ConboList.Add(New CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
            End If
        Next

        With Me.cmbData
            .BeginUpdate()
            ' DataSource is cleared before Items.Clear because WinForms refuses to change Items
            ' while the combo is bound. BeginUpdate and EndUpdate stop the combo from redrawing
            ' during the rebind.
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = ConboList
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objToolTip">ヒントテキスト</param>
    ''' <remarks>2008/09/01 Create</remarks>
    Public Overloads Sub InitControl(ByRef objToolTip As ToolTip)

        ' The check box, combo and caption are passed to the shared component helpers together
        ' with the tooltip.
        Call DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)

        Call DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent.CComboBox.InitControl(Nothing, Me.cmbData, Me.lblTitle_Acs, objToolTip)

    End Sub

    ''' <summary>
    ''' 値をコントロールに格納する
    ''' </summary>
    ''' <param name="strData">リストデータ</param>
    ''' <param name="objComboBox">デフォルト値フラグ</param>
    ''' <remarks>
    ''' Create 2008/08/01
    ''' </remarks>
    Public Sub SetData(ByVal strData As String, ByVal objComboBox As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter.CComboBox)

        ' Equals True means the value applies: it is selected, and the edit box is ticked and
        ' hidden. Otherwise the combo is cleared and disabled, and the edit box is shown unticked.
        If objComboBox.Equals = True Then
            With Me.cmbData
                .SelectedValue = strData
                ' If strData is not in the list, SelectedValue stays Nothing, so the text is
                ' written directly, which keeps names that are not listed.
                If .SelectedValue Is Nothing Then .Text = strData
                .Enabled = True
            End With
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.cmbData
                .SelectedValue = ""
                If .SelectedValue Is Nothing Then .Text = ""
                ' Enabled is set here directly because CheckedChanged does not fire when the check
                ' state is already Unchecked.
                .Enabled = False
            End With
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

    End Sub

    ''' <summary>
    ''' 値をオブジェクトに格納する
    ''' </summary>
    ''' <param name="strData">リストデータ</param>
    ''' <param name="objComboBox">デフォルト値フラグ</param>
    ''' <remarks>
    ''' Create 2008/08/01
    ''' </remarks>
    Public Sub GetData(ByRef strData As String, ByRef objComboBox As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter.CComboBox)

        If Me.chkEdit_Acs.Checked = True Then
            With Me.cmbData
                strData = CStr(.SelectedValue)
                ' CStr(Nothing) gives Nothing when no list item is selected, so the typed text is
                ' used instead.
                If strData Is Nothing Then strData = .Text
            End With
            objComboBox.Equals = True
            objComboBox.CheckState = CheckState.Checked
        Else
            strData = ""
            ' In this branch CheckState on objComboBox is left unchanged; only Equals records that
            ' the value is not applied.
            objComboBox.Equals = False
        End If

    End Sub

#End Region

#Region " private Function "

    ''' <summary>
    ''' チェックボックスのチェック状態変化時の動作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Create 2008/08/02
    ''' </remarks>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged

        ' The combo's enabled state follows the edit box directly, and the indeterminate state
        ' counts as checked here because Checked is True for it.
        Me.cmbData.Enabled = Me.chkEdit_Acs.Checked

    End Sub

#End Region

End Class
End Namespace
