' Shows one device's registration details in a dialog and lets the user edit its admin password.
' The caller should set TargetDeviceManagementInfo and EnalbeApplyOtherMfp before showing the
' form, because Load styles the form and then copies the held data into the labels and text box
' only once. The detail button hands the held object to FCommunicationSetting and adopts whatever
' that form returns unless it was cancelled. Callers read the result back through
' TargetDeviceManagementInfo and ApplyOther.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Library.CommonForm
Public Class FAdminPassword

#Region "プロパティ"

    Private m_TargetDeviceManagementInfo As CDeviceManagementInfo

    Public Property TargetDeviceManagementInfo As CDeviceManagementInfo
        Get
            ' Writes the text box value into the held object on every read, so the returned copy
            ' carries whatever password is typed at that moment.
            m_TargetDeviceManagementInfo.AdminInfo.Password = txtPassword.Text
            Return m_TargetDeviceManagementInfo.Copy
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            ' Keeps the result of Copy rather than the caller's instance.
            m_TargetDeviceManagementInfo = value.Copy()
        End Set
    End Property

    ''' <summary>
    ''' 表示を更新する
    ''' </summary>
    Private Sub updateDisplay()
        ' Without a target the labels and text box keep their designer values.
        If m_TargetDeviceManagementInfo Is Nothing Then
            Return
        End If

        lblRegistName_No.Text = m_TargetDeviceManagementInfo.RegisterName
        lblGroupName_No.Text = m_TargetDeviceManagementInfo.GroupName
        lblModelName_No.Text = m_TargetDeviceManagementInfo.ModelName
        lblAddress_No.Text = m_TargetDeviceManagementInfo.HostAddress
        lblSysName_No.Text = m_TargetDeviceManagementInfo.SysName
        txtPassword.Text = m_TargetDeviceManagementInfo.AdminInfo.Password
        ' The checkbox visibility is decided here, so setting EnalbeApplyOtherMfp after Load has
        ' no visible effect.
        chkApplyForOtherMFP_Acs.Visible = m_EnableApplyOther

    End Sub

    Private m_EnableApplyOther As Boolean = False

    ''' <summary>
    ''' その後このパスワードの適用有無
    ''' </summary>
    Public Property EnalbeApplyOtherMfp As Boolean
        Get
            Return m_EnableApplyOther
        End Get
        Set(ByVal value As Boolean)
            m_EnableApplyOther = value
        End Set
    End Property

    Public ReadOnly Property ApplyOther As Boolean
        Get
            ' Reads the checkbox directly, so this value comes from the form even when the
            ' checkbox is hidden.
            Return chkApplyForOtherMFP_Acs.Checked
        End Get
    End Property

#End Region

#Region "イベント"

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK_Acs.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel_Acs.Click

        m_TargetDeviceManagementInfo.AdminInfo.Password = txtPassword.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' 詳細設定ボタンをクリックする
    ''' </summary>
    Private Sub btnDetail_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail_AcsD.Click

        Dim frm As New FCommunicationSetting
        ' Passes the held instance itself, not a copy.
        frm.DeviceManagementInfoData = Me.m_TargetDeviceManagementInfo

        ' On cancel the held data stays as it was before the detail form opened.
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Me.m_TargetDeviceManagementInfo = frm.DeviceManagementInfoData

    End Sub

    Private Sub FAdminPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フォームのスタイルを共通スタイルに変更する
        CFormUtility.SetCommonFormStyle(Me, Me.ToolTip1)
        CFormUtility.AddColonMark(Me.Controls, New Control() {lblTopDescription})

        'フォントの設定
        CFormUtility.InitFont(Controls)
        ' Fills the controls only after the common style and fonts are applied.
        updateDisplay()
    End Sub

#End Region

End Class
End Namespace
