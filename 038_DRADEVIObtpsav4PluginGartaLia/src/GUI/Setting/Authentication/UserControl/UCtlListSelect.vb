' Wraps a combo box of track names behind an edit checkbox, so one text value can be shown, edited
' or left untouched. InitCombo fills the list. SetData loads a value and uses the Equals flag of a
' Parameter.CComboBox to decide whether editing starts on. GetData returns the value and sets that
' flag from the checkbox, and the checkbox's CheckedChanged handler enables or disables the combo
' box.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlListSelect

#Region "Up"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region

#Region "変数"
#End Region

#Region "定数"
#End Region


#Region "Properties"
    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get

        Set(ByVal Value As String)
            Me.lblTitle_Acs.Text = Value
        End Set
    End Property

    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.cmbData.DropDownStyle
        End Get

        Set(ByVal Value As ComboBoxStyle)
            Me.cmbData.DropDownStyle = Value
        End Set
    End Property
#End Region

#Region "InitCombo"
    ''' <summary>
    ''' Builds the list with a blank first entry, then one entry per track not marked deleted, using
    ''' TrackName as both text and value. For example, three tracks with one deleted give three
    ''' entries, the blank one first.
    ''' </summary>
    Public Sub InitCombo(ByVal objTrackInfoCollection As CTrackInfoCollection)

        '所属部門コンボの設定
        Dim objTrackInfoCombolist As New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItemCollection
        objTrackInfoCombolist.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))

        Dim objTrackInfo As CTrackInfo
        For Each objTrackInfo In objTrackInfoCollection
            Dim objTrackSetting As CTrackSetting = objTrackInfo.TrackSetting
            If objTrackInfo.IsDeleted = False Then
                objTrackInfoCombolist.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(objTrackSetting.TrackName, objTrackSetting.TrackName))
            End If
            objTrackSetting = Nothing

        Next
        With Me.cmbData
            .BeginUpdate()
            ' DataSource is cleared before Items.Clear because WinForms forbids changing Items
            ' while the combo box is bound. The new list is then bound between BeginUpdate and
            ' EndUpdate.
            .DataSource = Nothing
            .Items.Clear()
            .DataSource = objTrackInfoCombolist
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
            .EndUpdate()
        End With

    End Sub

#End Region

#Region "InitControl"
    Public Sub InitControl(ByRef objToolTip As ToolTip)

        UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        UserComponent.CComboBox.InitControl(Nothing, Me.cmbData, Me.lblTitle_Acs, objToolTip)

    End Sub
#End Region

#Region "SetData / GetData"
    Public Sub SetData(ByVal strData As String, ByVal objComboBox As Parameter.CComboBox)

        ' When Equals is True, the value is selected, or written as plain text when SelectedValue
        ' reads back Nothing; editing is on and the checkbox is hidden. Otherwise the combo box is
        ' blanked and disabled, and the checkbox is shown unchecked.
        If objComboBox.Equals Then
            With Me.cmbData
                .SelectedValue = strData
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

    Public Sub GetData(ByRef strData As String, ByRef objComboBox As Parameter.CComboBox)

        ' With editing on, the selected value is returned, falling back to the typed Text when
        ' SelectedValue is Nothing. With editing off, an empty string is returned, Equals becomes
        ' False and CheckState is left untouched.
        If Me.chkEdit_Acs.Checked Then
            With Me.cmbData
                strData = CStr(.SelectedValue)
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


#Region "Events"
#Region "chkEdit_Acs_CheckedChanged"
    ''' <summary>
    ''' SetData also sets Enabled directly, because setting CheckState to the state it already has
    ''' raises no CheckedChanged.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        Me.cmbData.Enabled = Me.chkEdit_Acs.Checked
    End Sub
#End Region

#End Region

End Class
End Namespace
