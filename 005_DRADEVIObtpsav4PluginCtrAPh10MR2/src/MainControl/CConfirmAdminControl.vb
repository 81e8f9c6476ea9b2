' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.PublicInterface

Namespace MainControl
    ''' <summary>
    ''' 管理者パスワードを機器で確認する。
    ''' </summary>
    Public Class CConfirmAdminControl

        Private m_Plugin As AbstractDevicePlugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String

        ''' <summary>
        ''' Keeps the management info, the log folder and the plug-in. The plug-in supplies the data
        ''' folder and crypto key for each confirmation.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _Plugin As AbstractDevicePlugin)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_LogFolderPath = _LogFolderPath
            m_Plugin = _Plugin
        End Sub

        ''' <summary>
        ''' パスワードを管理情報に設定して確認する。確認できた場合は管理情報を確認後のものに替える。
        ''' </summary>
        Public Function Execute(ByVal password As String) As Boolean
            ' The password is written onto the held management info before the controller is
            ' built, so the controller checks this password.
            m_DeviceManagementInfo.AdminInfo.Password = password
            Dim controller As New CConfirmAdminController(m_LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_DeviceManagementInfo)
            controller.Execute()
            ' Only a successful check replaces the held info with the controller's result. On
            ' failure the held info stays the one passed in, with the new password set.
            If controller.LoadResult Then
                m_DeviceManagementInfo = controller.DeviceManagementInfo
            End If
            Return controller.LoadResult
        End Function

        ''' <summary>
        ''' After a successful Execute, this is the info returned by the controller.
        ''' </summary>
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
