' Runs the auth-restore wizard for a caller. The constructor gathers the device, folders, key and
' flags into one AuthRestoreSetting, and Execute shows AuthRestoreWizard modally with that
' setting. The Result properties then expose the device, management info and licence flag that the
' setting holds once the wizard has closed. Read the results only after Execute, because they come
' from the same setting object the wizard was given.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main.AuthRestore
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Windows.Forms

Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreControl

        ''' <summary>
        ''' Created in the constructor, handed to the wizard in Execute, and read back by the Result
        ''' properties.
        ''' </summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting
        Private m_ParentForm As Form
        Private m_HelpFolderPath As String = ""
        ''' <summary>
        ''' These two flags stay outside the setting; Execute passes them to the wizard as separate
        ''' properties.
        ''' </summary>
        Private m_IsVendorKM As Boolean
        Private m_CanIpfilterNow As Boolean = False


        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Device As CDevice, ByVal _Parent As Form, ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _DeviceConflict As Boolean, ByVal _CanUseAuthDevice As Boolean, ByVal _CanIpfilterNow As Boolean, ByVal _IsVendorKM As Boolean, ByVal _IsVLANAuthRestore As Boolean)

            '認証端末リストア
            m_ParentForm = _Parent
            m_HelpFolderPath = _HelpFolderPath
            m_IsVendorKM = _IsVendorKM
            m_CanIpfilterNow = _CanIpfilterNow
            m_AuthRestoreSetting = New AuthRestoreSetting
            With m_AuthRestoreSetting
                ' ManagementInfo stores the value returned by Copy on the caller's object, while
                ' Device is assigned exactly as passed.
                .ManagementInfo = _DeviceManagementInfo.Copy
                .Device = _Device
                .LogFolderPath = _LogFolderPath
                .DataFolderPath = _DataFolderPath
                .CryptoKey = _CryptoKey
                .MessageBoxTitle = _MessageBoxTitle
                .DeviceConflict = _DeviceConflict
                .EnableAuthDevice = _CanUseAuthDevice

                .IsVLANAuthRestore = _IsVLANAuthRestore

            End With


        End Sub

        '認証端末リストア
        Public Function Execute() As Boolean
            Dim Wizard As AuthRestoreWizard = New AuthRestoreWizard(m_HelpFolderPath)
            Wizard.IsVendorKM = m_IsVendorKM
            Wizard.AuthRestoreSetting = m_AuthRestoreSetting
            Wizard.StartPosition = FormStartPosition.CenterParent
            Wizard.CanIpfilterNow = m_CanIpfilterNow

            ' The dialog's owner is whatever Form.ActiveForm is when Execute runs. The result is
            ' captured before Dispose, so the wizard is released before the method returns.
            Dim result As DialogResult = Wizard.ShowDialog(Form.ActiveForm)
            Wizard.Dispose()
            ' Only Cancel counts as failure. Closing the dialog from its title bar also yields
            ' Cancel, while OK or any other result returns True.
            If result = DialogResult.Cancel Then
                Return False
            Else
                Return True
            End If
        End Function

        '認証端末リストア結果 端末情報
        Public ReadOnly Property ResultDevice() As CDevice
            Get
                Return m_AuthRestoreSetting.Device
            End Get
        End Property

        '認証端末リストア結果 管理情報
        Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
            Get
                Return m_AuthRestoreSetting.ManagementInfo
            End Get
        End Property

        '認証端末リストア結果 参照ライセンスのリストア可否
        Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
            Get
                ' Like the other Result properties, this is meaningful only after Execute has run
                ' the wizard on the setting.
                Return m_AuthRestoreSetting.CanRestoreReferLicence
            End Get
        End Property


    End Class
End Namespace
