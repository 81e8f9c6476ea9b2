' Runs the authentication-mode change wizard as a modal dialog and hands back its results. The
' constructor builds one CWizardSetting from the template's authentication setting list. It fills
' that object with the Copy results of the caller's management info and device, plus the VLAN
' flag, folder paths, crypto key and message box title. Execute passes that same setting object to
' FWizardMain and shows it over the parent form. Read ResultDevice and ResultManagementInfo after
' Execute, since they return whatever the dialog left in that shared setting object.
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' Wizardコントロールクラス
''' </summary>
Public Class CWizardControl
    ''' <summary>ウィザード設定クラス</summary>
    Private m_WizardSetting As CWizardSetting
    ''' <summary>親フォーム</summary>
    Private m_ParentForm As Form
    ''' <summary>ヘルプフォルダパス</summary>
    Private m_HelpFolderPath As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理テーブル</param>
    ''' <param name="_Device">デバイス情報</param>
    ''' <param name="_Template">テンプレート情報</param>
    ''' <param name="_Parent">親フォーム</param>
    ''' <param name="_LogFolderPath">ログファイルパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号キー</param>
    ''' <param name="_MessageBoxTitle">MessageBoxタイトル(なんちゃらアシスタントなど)</param>
    ''' <param name="_bIsVLAN_Detail">VLAN詳細</param>
    ''' <remarks>なし</remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                   ByVal _Device As DataObjectV71.CDevice,
                   ByVal _Template As Template.CTemplate,
                   ByVal _Parent As Form,
                   ByVal _LogFolderPath As String,
                   ByVal _DataFolderPath As String,
                   ByVal _CryptoKey As String,
                   ByVal _MessageBoxTitle As String,
                   ByVal _HelpFolderPath As String,
                   ByVal _bIsVLAN_Detail As Boolean)

        ' Kept only so Execute can use it as the owner of the modal dialog.
        m_ParentForm = _Parent
        '設定セットクラス初期化
        m_WizardSetting = New CWizardSetting(_Template.AuthSettingTemplateList)

        'デバイス管理TBL情報及びフラグをウィザード設定クラスへセット
        m_WizardSetting.ManagementInfo = _DeviceManagementInfo.Copy
        'デバイス情報をウィザード設定クラスへセット
        m_WizardSetting.Device = _Device.Copy
        'VLAN詳細
        m_WizardSetting.IsVLAN_Detail = _bIsVLAN_Detail

        'その他、ログフォルダパス、データフォルダパス、暗号キー、メッセージボックスタイトルをセット
        m_WizardSetting.LogFolderPath = _LogFolderPath
        ' The paths, key and title go straight onto the setting object, so the wizard pages reach
        ' them through WizardSetting instead of through this class.
        m_WizardSetting.DataFolderPath = _DataFolderPath
        m_WizardSetting.CryptoKey = _CryptoKey
        m_WizardSetting.MessageBoxTitle = _MessageBoxTitle

        ' The help path is not placed on the setting object because Execute passes it to the
        ' FWizardMain constructor.
        m_HelpFolderPath = _HelpFolderPath
    End Sub

    ''' <summary>
    ''' Wizard実行
    ''' </summary>
    ''' <returns>処理結果</returns>
    ''' <remarks>True:正常終了,False:異常終了</remarks>
    Public Function Execute() As Boolean
        Dim ret As DialogResult
        ' Using disposes the form as soon as ShowDialog returns, so the dialog result is saved in
        ' ret before End Using.
        Using ChangeAuthMode As New FWizardMain(m_HelpFolderPath)

        '設定セットクラスをマスターページへセット
        ChangeAuthMode.WizardSetting = m_WizardSetting
        ' CenterParent positions the dialog relative to m_ParentForm, the owner given to
        ' ShowDialog.
        ChangeAuthMode.StartPosition = FormStartPosition.CenterParent
        'ダイアログ表示
        ret = ChangeAuthMode.ShowDialog(m_ParentForm)
        End Using
        ' Only Cancel counts as failure: OK, Abort, None or any other result makes Execute return
        ' True.
        If ret = DialogResult.Cancel Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    ''' <value>デバイス情報</value>
    ''' <returns>デバイス情報</returns>
    ''' <remarks>なし</remarks>
    Public ReadOnly Property ResultDevice() As DataObjectV71.CDevice
        Get
            ' Before Execute this is the Copy result stored by the constructor; afterwards it is
            ' whatever device the dialog left on the setting object.
            Return m_WizardSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' デバイス管理TBL情報
    ''' </summary>
    ''' <value>デバイス管理TBL情報</value>
    ''' <returns>デバイス管理TBL情報</returns>
    ''' <remarks>なし</remarks>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            ' Follows the same rule as ResultDevice: the value depends on what the dialog did with
            ' the shared setting object.
            Return m_WizardSetting.ManagementInfo
        End Get
    End Property

End Class
End Namespace
