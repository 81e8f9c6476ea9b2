' Lets one track name be picked from a combo box, with an edit checkbox deciding whether the value
' is applied. InitCombo fills the list from the track collection. SetData shows a stored value and
' chooses whether editing is open. GetData returns the selection together with the Equals flag on
' the Parameter.CComboBox. The CheckedChanged handler keeps the combo enabled only while the
' checkbox is checked.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device

Namespace GUI.Setting.Authentication.UserControl
    Public Class UCtlListSelect
        Public Sub New()

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
        End Sub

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
            Set(ByVal Value As ComboBoxStyle)
                cmbData.DropDownStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' The first item has an empty display and value, so a blank choice is always present. Each
        ''' track not marked deleted follows, using its TrackName as both text and value. An empty
        ''' collection yields just the blank item.
        ''' </summary>
        Public Sub InitCombo(ByVal objTrackInfoCollection As UserAuth.CTrackInfoCollection)
            Dim ccbCollection As CComboBoxListItemCollection = New CComboBoxListItemCollection
            '「選択なし」を設定
            ccbCollection.Add(New CComboBoxListItem(String.Empty, String.Empty))
            For Each objTrackInfo As UserAuth.CTrackInfo In objTrackInfoCollection
                Dim objTrackSetting As UserAuth.Parameter.CTrackSetting = objTrackInfo.TrackSetting
                If objTrackInfo.IsDeleted = False Then
                    '追加
                    ccbCollection.Add(New CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
                End If
            Next
            With cmbData
                .BeginUpdate()
                ' DataSource is cleared first because WinForms does not allow Items.Clear while a
                ' data source is bound.
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = ccbCollection
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
                .EndUpdate()
            End With
        End Sub


        Public Sub InitControl(ByRef objToolTip As ToolTip)
            UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)
            UserComponent.CComboBox.InitControl(Nothing, cmbData, lblTitle_Acs, objToolTip)
        End Sub

        Public Sub SetData(ByVal strData As String, ByVal objComboBox As Parameter.CComboBox)
            ' When Equals is true, the value is shown and the edit checkbox is checked and hidden.
            ' Otherwise the combo is blanked and disabled, and the checkbox is shown unchecked.
            If objComboBox.Equals Then
                With cmbData
                    .SelectedValue = strData
                    ' A value not in the list, such as the name of a track marked deleted, leaves
                    ' SelectedValue as Nothing, so the raw text is shown instead.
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

        ''' <summary>
        ''' Reads the selected value, falling back to the typed text when nothing in the list
        ''' matches. The unchecked branch returns an empty string and clears Equals, but it does not
        ''' change CheckState.
        ''' </summary>
        Public Sub GetData(ByRef strData As String, ByRef objComboBox As Parameter.CComboBox)
            If chkEdit_Acs.Checked Then
                With cmbData
                    strData = .SelectedValue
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

        Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
            cmbData.Enabled = chkEdit_Acs.Checked
        End Sub
    End Class
End Namespace
