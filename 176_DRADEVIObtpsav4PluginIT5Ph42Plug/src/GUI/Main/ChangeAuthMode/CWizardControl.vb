' Shows a wizard form modally over a given parent form, then exposes the device and management
' info held in its setting object. The constructor puts copies of the caller's device and
' management info, the template's auth setting list, and the folder, key and title values into one
' CWizardSetting. Execute hands that object to FWizardMain and shows it. The Result properties
' then read back from it.
Imports System.ComponentModel
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth


Namespace GUI.Main.ChangeAuthMode
	Public Class CWizardControl

		Private m_WizardSetting As CWizardSetting
        Private m_ParentForm As Form
        Private m_HelpFolderPath As String

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _Template As CTemplate,
                    ByVal _Parent As Form, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String,
                    ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _bIsVLAN_Detail As Boolean)

            m_ParentForm = _Parent
            m_WizardSetting = New CWizardSetting(_Template.AuthSettingTemplateList)
            ' The setting holds what Copy returns rather than the passed objects, so read the
            ' outcome from the Result properties.
            m_WizardSetting.ManagementInfo = _DeviceManagementInfo.Copy()
            m_WizardSetting.Device = _Device.Copy
            m_WizardSetting.IsVLAN_Detail = _bIsVLAN_Detail

            m_WizardSetting.LogFolderPath = _LogFolderPath
            m_WizardSetting.DataFolderPath = _DataFolderPath
            m_WizardSetting.CryptoKey = _CryptoKey
            m_WizardSetting.MessageBoxTitle = _MessageBoxTitle
            ' The help folder stays outside CWizardSetting and reaches the form only through its
            ' constructor in Execute.
            m_HelpFolderPath = _HelpFolderPath

        End Sub

		Public Function Execute() As Boolean

			Dim Result As Boolean
			Dim WizardMain As FWizardMain = New FWizardMain(m_HelpFolderPath)
			WizardMain.WizardSetting = m_WizardSetting
			WizardMain.StartPosition = FormStartPosition.CenterParent
            ' Only Cancel yields False; OK, Abort or any other DialogResult counts as success and
            ' returns True.
            If WizardMain.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                Result = False
            Else
                Result = True
            End If

            Return Result

        End Function

        Public ReadOnly Property ResultDevice() As CDevice
            Get
                ' Before Execute runs, this is still the copy made in the constructor.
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
