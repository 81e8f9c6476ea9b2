' Runs the authentication-mode change wizard for one device and hands back the device and
' management info the wizard edited. The constructor builds a CWizardSetting from the template's
' auth setting list and fills it with what Copy returns for the device and management info, plus
' paths, key and message title. Execute shows FWizardMain modally over the parent form with that
' same setting object. The Result properties then read the Device and ManagementInfo that the
' wizard pages changed, so they are meant to be read after Execute.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Namespace GUI.Main.ChangeAuthMode

''' <summary>
''' ウィザードを操作するクラス
''' </summary>
''' <remarks></remarks>
Public Class CWizardControl

    Private m_WizardSetting As CWizardSetting
    Private m_ParentForm As Form

    Private m_HelpFolderPath As String

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _Device As CDevice, _
                   ByVal _Template As v2.Plugin.InterfaceDefine.Template.CTemplate, _
                   ByVal _Parent As Form, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _HelpFolderPath As String _
                   )
        m_ParentForm = _Parent
        m_WizardSetting = New CWizardSetting(_Template.AuthSettingTemplateList)
        ' The wizard pages work on the objects returned by Copy. ResultDevice and
        ' ResultManagementInfo return those same objects.
        m_WizardSetting.ManagementInfo = _DeviceManagementInfo.Copy
        m_WizardSetting.Device = _Device.Copy
        m_WizardSetting.LogFolderPath = _LogFolderPath
        m_WizardSetting.DataFolderPath = _DataFolderPath
        m_WizardSetting.CryptoKey = _CryptoKey
        m_WizardSetting.MessageBoxTitle = _MessageBoxTitle

        m_HelpFolderPath = _HelpFolderPath
    End Sub

    Public Function Execute() As Boolean
        Dim _
            FWizardMain As FWizardMain
        _
            FWizardMain = New FWizardMain(m_HelpFolderPath)
        FWizardMain.WizardSetting = m_WizardSetting
        FWizardMain.StartPosition = FormStartPosition.CenterParent
        ' Only Cancel counts as failure. Any other dialog result, such as OK or Abort, makes
        ' Execute return True.
        If (FWizardMain.ShowDialog(m_ParentForm) = DialogResult.Cancel) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' This has no guard on how the dialog ended. After a cancel it still returns the edited
    ''' device, so callers check Execute's result before using it.
    ''' </summary>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            Return m_WizardSetting.Device
        End Get
    End Property

    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_WizardSetting.ManagementInfo
        End Get
    End Property

End Class

End Namespace
