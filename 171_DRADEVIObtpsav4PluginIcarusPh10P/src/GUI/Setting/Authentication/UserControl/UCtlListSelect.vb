' Lets the user pick a track name from a combo box, guarded by an edit check box that decides
' whether the name is set at all. InitCombo fills the list from the track collection, and
' InitControl prepares the controls with a tooltip. SetData shows the current value and decides
' whether the check box is offered. GetData reads the choice back and records in the CComboBox
' parameter whether it applies. The combo is enabled only while the check box is ticked.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlListSelect

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

#End Region

#Region "Property"
    Public Property LabelTitle() As String
        Get
            Return lblTitle_Acs.Text
        End Get
        Set(ByVal Value As String)
            lblTitle_Acs.Text = Value
        End Set
    End Property


    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return cmbData.DropDownStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBoxStyle)
            cmbData.DropDownStyle = Value
        End Set

    End Property

#End Region

#Region "Function/Sub"

    ''' <summary>
    ''' The list starts with a blank entry, followed by the name of each track not marked deleted.
    ''' The name serves as both the displayed text and the value.
    ''' </summary>
    Public Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)
        Dim objListcollection As CComboBoxListItemCollection = New CComboBoxListItemCollection

        '名前なし
        objListcollection.Add(New CComboBoxListItem("", ""))

        For Each objTrackInfo As CTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As CTrackSetting = objTrackInfo.TrackSetting
            If Not objTrackInfo.IsDeleted Then
                objListcollection.Add(New CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
            End If
            objTrackSetting = Nothing
        Next
        'ComboBoxの下にスクロールバーが表示される対応
        With cmbData
            .BeginUpdate()
            ' DataSource is cleared before Items.Clear because a data-bound combo's Items cannot
            ' be modified. BeginUpdate and EndUpdate stop redrawing while the list is rebound.
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = objListcollection
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
            .EndUpdate()
        End With
    End Sub

    ''' <param name="objToolTip">ToolTip</param>
    Public Sub InitControl(ByRef objToolTip As ToolTip)
        ' Shared helpers set up the check box and the combo against the given tooltip, with
        ' lblTitle_Acs passed alongside the combo.
        UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)
        DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle_Acs, objToolTip)
    End Sub

    ''' <param name="strData">文字列</param>
    ''' <param name="objComboBox">Combo</param>
    Public Sub SetData(ByVal strData As String, ByVal objComboBox As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter.CComboBox)
        '設定する？
        If objComboBox.Equals Then
            ' A name that matches no list entry leaves SelectedValue Nothing, so the name is put
            ' into Text instead and still shows.
            With cmbData
                .SelectedValue = strData
                If .SelectedValue Is Nothing Then
                    .Text = strData
                End If
                .Enabled = True
            End With
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' Otherwise the blank entry is selected, the combo is disabled, and the edit box is
            ' shown unticked so the user can opt in.
            With cmbData
                .SelectedValue = ""
                If .SelectedValue Is Nothing Then
                    .Text = ""
                End If
                .Enabled = False
            End With
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With

        End If
    End Sub

    Public Sub GetData(ByRef strData As String, ByRef objComboBox As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter.CComboBox)
        ' A name with no matching entry leaves SelectedValue Nothing, so Text is used. CheckState
        ' is written only on the ticked path. When unticked, GetData returns an empty name with
        ' Equals False.
        If chkEdit_Acs.Checked Then
            With cmbData
                strData = CType(.SelectedValue, String)
                If strData Is Nothing Then
                    strData = .Text
                End If
            End With
            objComboBox.Equals = True
            objComboBox.CheckState = CheckState.Checked
        Else
            strData = ""
            objComboBox.Equals = False
        End If
    End Sub

#End Region

#Region "Event"
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' Keeps the combo's enabled state equal to the edit box's ticked state, including when
        ' SetData changes the check state.
        cmbData.Enabled = chkEdit_Acs.Checked
    End Sub
#End Region

End Class
End Namespace
