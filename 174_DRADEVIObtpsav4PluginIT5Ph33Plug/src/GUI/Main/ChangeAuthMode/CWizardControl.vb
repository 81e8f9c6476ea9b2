' Runs the authentication-mode change wizard as a modal dialog over a form the caller supplies,
' and hands back the device data the wizard edited. The constructor builds one CWizardSetting from
' the template's auth setting list. It fills that setting with the Copy() results of the
' management info and device, plus the folder paths, crypto key and message box title. Execute
' gives that same setting object to FWizardMain, so every panel reads and writes one shared
' instance. ResultDevice and ResultManagementInfo then read the values back out of it. Execute
' must run before the Result properties for them to reflect anything the panels changed.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Library.AppSetting

Namespace GUI.Main.ChangeAuthMode
Public Class CWizardControl

    ''' <summary>
    ''' Shared with the wizard form in Execute; the Result properties read from it afterwards.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    Private m_ParentForm As Form
    Private m_HelpFolderPath As String

#Region " コンストラクタ "
    '''<summary>
    '''     コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_Device"></param>
    ''' <param name="_Template"></param>
    ''' <param name="_Parent"></param>
    ''' <param name="_LogFolderPath"></param>
    ''' <param name="_DataFolderPath"></param>
    ''' <param name="_CryptoKey"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                    ByVal _Device As CDevice, _
                    ByVal _Template As CTemplate, _
                    ByVal _Parent As Form, _
                    ByVal _LogFolderPath As String, _
                    ByVal _DataFolderPath As String, _
                    ByVal _CryptoKey As String, _
                    ByVal _MessageBoxTitle As String, _
                    ByVal _HelpFolderPath As String)
        'メンバー変数セット
        m_ParentForm = _Parent
        m_WizardSetting = New CWizardSetting(_Template.AuthSettingTemplateList)
        ' The wizard edits what Copy() returns rather than the argument, so callers get the edited
        ' values only through ResultManagementInfo and ResultDevice.
        m_WizardSetting.ManagementInfo = _DeviceManagementInfo.Copy()
        m_WizardSetting.Device = _Device.Copy()
        m_WizardSetting.LogFolderPath = _LogFolderPath
        m_WizardSetting.DataFolderPath = _DataFolderPath
        m_WizardSetting.CryptoKey = _CryptoKey
        m_WizardSetting.MessageBoxTitle = _MessageBoxTitle
        m_HelpFolderPath = _HelpFolderPath
    End Sub

#End Region

#Region "ウィザード実行処理"

    ''' <summary>
    ''' Execute
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Execute() As Boolean

        ' The Using block disposes the form on every exit path, including the early Return False
        ' on Cancel.
        Using m_panelWizard As FWizardMain = New FWizardMain(m_HelpFolderPath)

        ' The form gets a reference to the setting, not a copy, so panel edits land in
        ' m_WizardSetting.
        m_panelWizard.WizardSetting = m_WizardSetting
        ' 位置を中央に
        m_panelWizard.StartPosition = FormStartPosition.CenterParent

        '-- ダイアログモード起動
        If m_panelWizard.ShowDialog(m_ParentForm) = Windows.Forms.DialogResult.Cancel Then                    '2:キャンセル
            ' Only a Cancel result counts as failure here.
            Return False
        End If
        End Using

        ' Any other dialog result, such as OK or None, is reported as success.
        Return True
    End Function

#Region "出力プロパティ"
    ''' <summary>
    ''' 処理終了時の装置情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            ' Returns the same object the panels worked on, so it also holds partial edits after a
            ' cancelled run.
            Return m_WizardSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' 処理対象機器情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_WizardSetting.ManagementInfo
        End Get
    End Property
#End Region

#End Region

End Class
End Namespace
