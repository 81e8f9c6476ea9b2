' Windows Forms dialog for editing the OpenAPI user name and password held in a device management
' info object. The caller sets DeviceManagementInfoData before showing the dialog, which stores
' the result of Copy and fills the two text boxes. OK writes the text boxes back into that stored
' object and closes with DialogResult.OK, after which the caller reads the property again. Cancel
' closes without writing anything back.
Namespace Library.CommonForm
''' ********************************************************************************
''' <summary>
''' OpenAPI情報の設定・入力
''' </summary>
''' ********************************************************************************
Public Class FCommunicationSetting

#Region "メンバ変数"
    ''' <summary>管理情報</summary>
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
#End Region

#Region "プロパティ"
    ''' ********************************************************************************
    ''' <summary>
    ''' データ管理部情報プロパティ
    ''' </summary>
    ''' ********************************************************************************
    Public Property DeviceManagementInfoData() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Get
            ' If the property was never set, the field is still Nothing and calling Copy throws a
            ' NullReferenceException, so callers must set the property before reading it.
            Return Me.m_DeviceManagementInfo.Copy
        End Get
        Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            ' Edits typed into the dialog are written into the object returned by Copy, not into
            ' the passed value itself.
            Me.m_DeviceManagementInfo = value.Copy
            ' Refreshes the text boxes right away, so setting the property before ShowDialog makes
            ' the current values visible when the form opens.
            updateDisplay()
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' ********************************************************************************
    ''' <summary>
    ''' 情報を画面表示するメソッド
    ''' </summary>
    ''' ********************************************************************************
    Private Sub updateDisplay()
        Me.txtOpenApiUserName.Text = Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName
        Me.txtOpenApiPassword.Text = Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword
    End Sub


    ''' ********************************************************************************
    ''' <summary>
    ''' 情報を内部データーに反映するメソッド
    ''' </summary>
    ''' ********************************************************************************
    Private Sub updateData()
        ' Runs only from the OK handler, so the stored object changes only when the user confirms.
        Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = Me.txtOpenApiUserName.Text
        Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = Me.txtOpenApiPassword.Text
    End Sub

    ''' ********************************************************************************
    ''' <summary>
    ''' OKボタン押下時のイベント
    ''' </summary>
    ''' ********************************************************************************
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK_Acs.Click
        '入力値を内部データに反映する
        updateData()

        ' DialogResult is set before Close so that ShowDialog returns OK, and the caller knows it
        ' should read back the edited data.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' ********************************************************************************
    ''' <summary>
    ''' キャンセルボタン押下時イベント
    ''' </summary>
    ''' ********************************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel_Acs.Click
        ' Unlike OK, this skips updateData, so the stored object keeps the values it had when the
        ' property was last set.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' ********************************************************************************
    ''' <summary>
    ''' 画面ロード処理
    ''' </summary>
    ''' ********************************************************************************
    Private Sub FCommunicationSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'フォームスタイル設定処理
        CFormUtility.SetCommonFormStyle(Me, ToolTip1)

        'コロン追加
        Call CFormUtility.AddColonMark(Me.Controls, New Control() {lblUserDescription})

        'ファイルから既定のフォントオブジェクトを取得しコントロールに設定
        Call CFormUtility.InitFont(Me.Controls)

        ' Set after the shared style call so the dialog always ends up without minimize and
        ' maximize buttons.
        Me.MinimizeBox = False
        Me.MaximizeBox = False
    End Sub

#End Region

End Class
End Namespace
