' Edits one string value, a track name, through a combo box placed behind an edit checkbox.
' InitCombo lists a blank entry followed by the name of each track that is not deleted, with each
' name used as both display text and value. SetData selects the given value, falls back to showing
' it as text, and shows the checkbox only when the parameter's Equals is false. GetData returns
' the selection or the typed text only while the checkbox is checked, and records Equals on the
' parameter.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.Parameter


Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlListSelect

#Region "公開プロパティー"
    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTitle_Acs.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' With an editable style, GetData can return text that is not in the list through its Text
    ''' fallback.
    ''' </summary>
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.cmbData.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            Me.cmbData.DropDownStyle = value
        End Set
    End Property

#End Region
#Region "初期処理メソッド"

    Public Sub New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を追加します。

    End Sub

#End Region

#Region "公開メソッド"
    Public Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)

        Dim objCmbItemCollection As New CComboBoxListItemCollection()
        ' This blank first item carries the value String.Empty, which lets SetData select "no
        ' track".
        objCmbItemCollection.Add(New CComboBoxListItem("", String.Empty))

        For Each objTrackInfo As CTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As CTrackSetting = objTrackInfo.TrackSetting
            ' Deleted tracks are left out of the list, and tracks with the same name each get
            ' their own entry.
            If Not objTrackInfo.IsDeleted() Then
                objCmbItemCollection.Add(New CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
            End If
            objTrackSetting = Nothing
        Next

        With Me.cmbData
            .BeginUpdate()
            ' DataSource must be detached before Items.Clear, because WinForms throws if Items is
            ' modified while a DataSource is bound.
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = objCmbItemCollection
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
            .EndUpdate()
        End With

    End Sub

    Public Sub InitControl(ByRef objToolTip As ToolTip)

        UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, Me.cmbData, Me.lblTitle_Acs, objToolTip)

    End Sub

    Public Sub SetData(ByVal strData As String, _
            ByVal objComboBox As Parameter.CComboBox)

        If objComboBox.Equals = True Then
            With Me.cmbData
                ' If strData matches no item value, SelectedValue stays Nothing and the string is
                ' shown as plain text instead. For example, "Track9" with no such item appears
                ' only in Text.
                .SelectedValue = strData
                If .SelectedValue Is Nothing Then
                    .Text = strData
                End If
                .Enabled = True
            End With
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.cmbData
                .SelectedValue = String.Empty
                If .SelectedValue Is Nothing Then
                    .Text = String.Empty
                End If
                ' The combo stays disabled until the user ticks the checkbox, which the
                ' CheckedChanged handler then mirrors.
                .Enabled = False
            End With
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Unchecked
                .Visible = True
            End With
        End If

    End Sub

    Public Sub GetData(ByRef strData As String, _
            ByRef objComboBox As Parameter.CComboBox)

        If Me.chkEdit_Acs.Checked Then
            With Me.cmbData

                ' When no list item is selected, SelectedValue is Nothing, so the typed text is
                ' returned instead.
                strData = .SelectedValue
                If strData Is Nothing Then
                    strData = .Text
                End If

            End With
            objComboBox.Equals = True
            objComboBox.CheckState = CheckState.Checked
        Else
            ' Unchecked returns an empty string and leaves the parameter's CheckState untouched.
            strData = String.Empty
            objComboBox.Equals = False
        End If

    End Sub
#End Region

#Region "イベントメソッド"
    ''' <summary>
    ''' チェックボックス変更時
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' Editing is allowed only while the checkbox is ticked.
        Me.cmbData.Enabled = Me.chkEdit_Acs.Checked
    End Sub
#End Region

End Class
End Namespace
