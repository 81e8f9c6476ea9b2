' Builds an AuthRestoreSetting from the constructor's inputs, runs AuthRestoreWizard modally on
' it, and exposes results read back from that same setting object. Execute returns False only when
' the dialog ends with Cancel. The Result properties read whatever the wizard pages left in the
' shared setting, so they are meaningful after Execute returns.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreControl

#Region "Members"

    Private m_AuthRestoreSetting As AuthRestoreSetting
    Private m_ParentForm As Form
    Private m_HelpFolderPath As String = ""

#End Region

#Region "Constructor"

    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _Device As CDevice, _
                   ByVal _Parent As Form, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DeviceConflict As Boolean, _
                   ByVal _CanUseAuthDevice As Boolean)

        m_ParentForm = _Parent
        m_HelpFolderPath = _HelpFolderPath
        m_AuthRestoreSetting = New AuthRestoreSetting

        With m_AuthRestoreSetting
            ' Stores the result of Copy, and ResultManagementInfo returns the object held in the
            ' setting, so callers should read results through that property rather than from the
            ' object they passed in.
            .ManagementInfo = _DeviceManagementInfo.Copy
            ' Held by reference; ResultDevice returns whatever Device the setting holds when it is
            ' read.
            .Device = _Device
            .LogFolderPath = _LogFolderPath
            .DataFolderPath = _DataFolderPath
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
            .DeviceConflict = _DeviceConflict
            .EnableAuthDevice = _CanUseAuthDevice
        End With

    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' AuthRestore画面を表示します。
    ''' </summary>
    Public Function Execute() As Boolean

        Dim frmWizard As New AuthRestoreWizard(m_HelpFolderPath)
        frmWizard.AuthRestoreSetting = m_AuthRestoreSetting
        frmWizard.StartPosition = FormStartPosition.CenterParent

        ' Blocks until the wizard closes, with Form.ActiveForm as owner.
        Dim dgRet As DialogResult = frmWizard.ShowDialog(Form.ActiveForm)
        ' Disposing the form does not lose results, because they live in m_AuthRestoreSetting,
        ' which this class still holds.
        frmWizard.Dispose()

        ' Any other result, such as OK or None, makes Execute return True.
        If dgRet = Windows.Forms.DialogResult.Cancel Then

            Return False

        End If

        Return True

    End Function

#End Region

#Region "Property"

    ''' <summary>
    ''' 選択されたデバイス
    ''' </summary>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            Return m_AuthRestoreSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' デバイスオブジェクト
    ''' </summary>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property

    ''' <summary>
    ''' 認証設定以外のデータのリストアを実行しているか判定する。
    ''' </summary>
    ''' <returns>認証設定以外のデータのリストアを実行していないならTrue</returns>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            Return m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property
#End Region

End Class
End Namespace
