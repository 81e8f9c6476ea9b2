' Launches the authentication restore wizard as a modal dialog and exposes what it produced. The
' constructor packs the caller's device, management info, folders, key and flags into one
' AuthRestoreSetting. Execute hands that same setting to the wizard together with the vendor and
' IP filter flags, and the Result properties read back from it afterwards, so they show the
' wizard's work only once Execute has returned.
Imports System.Windows.Forms.Form


Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreControl


    Private m_AuthRestoreSetting As AuthRestoreSetting
    Private m_ParentForm As Form

    Private m_HelpFolderPath As String = ""
    ''' <summary>
    ''' Kept outside AuthRestoreSetting and passed to the wizard as separate properties in Execute,
    ''' as is m_CanIpfilterNow.
    ''' </summary>
    Private m_IsVendorKM As Boolean
    Private m_CanIpfilterNow As Boolean = False
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
    ''' <param name="_Device">対象デバイス</param>
    ''' <param name="_Parent">親フォーム</param>
    ''' <param name="_LogFolderPath">ログ出力フォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号キー</param>
    ''' <param name="_MessageBoxTitle">メッセージボックスタイトル</param>
    ''' <param name="_HelpFolderPath">ヘルプフォルダ</param>
    ''' <param name="_DeviceConflict">デバイス競合状態(True:競合)</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                    ByVal _Device As CDevice, _
                    ByVal _Parent As Form, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DeviceConflict As Boolean, _
                   ByVal _CanUseAuthDevice As Boolean, _
                   ByVal _CanIpfilterNow As Boolean, _
                   ByVal _IsVendorKM As Boolean)

        m_ParentForm = _Parent
        m_HelpFolderPath = _HelpFolderPath

        m_IsVendorKM = _IsVendorKM
        m_CanIpfilterNow = _CanIpfilterNow

        ' パラメータ設定
        m_AuthRestoreSetting = New AuthRestoreSetting
        With m_AuthRestoreSetting
            ' _DeviceManagementInfo must not be Nothing, since Copy is called on it; the setting
            ' keeps the result of Copy, which ResultManagementInfo later returns.
            .ManagementInfo = _DeviceManagementInfo.Copy
            .Device = _Device
            .LogFolderPath = _LogFolderPath
            .DataFolderPath = _DataFolderPath
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
            .DeviceConflict = _DeviceConflict
            .EnableAuthDevice = _CanUseAuthDevice
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when the dialog ends with Cancel; any other result counts as success. The
    ''' Using block disposes the wizard on either return path. The dialog's owner is the
    ''' application's active form, not the parent passed to the constructor.
    ''' </summary>
    Public Function Execute() As Boolean
        ' Wizard.
        Using AuthRestoreWizard As New AuthRestoreWizard(m_HelpFolderPath)
        AuthRestoreWizard.IsVendorKM = m_IsVendorKM
        AuthRestoreWizard.AuthRestoreSetting = m_AuthRestoreSetting
        AuthRestoreWizard.StartPosition = FormStartPosition.CenterParent
        AuthRestoreWizard.CanIpfilterNow = m_CanIpfilterNow

        If (AuthRestoreWizard.ShowDialog(ActiveForm) = Windows.Forms.DialogResult.Cancel) Then
            Return False
        Else
            Return True
        End If
        End Using

    End Function

    ''' <summary>
    ''' 設定済みデバイスデータ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            ' Returns the device held in the setting, which the wizard may have updated; read it
            ' after Execute.
            Return m_AuthRestoreSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' 設定済みデバイス管理情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property
    ''' <summary>
    ''' ログイン情報を復元するかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            ' Comes from the shared setting, where the wizard may set it; read it after Execute.
            Return m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property


End Class
End Namespace
