Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    ''' <summary>
    ''' Confirms the administrator password of a device through SdkLibV23's controller.
    ''' </summary>
    Public Class CConfirmAdminControl

        Private m_Plugin As CGsLpPh30Plugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _Plugin As CGsLpPh30Plugin)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_LogFolderPath = _LogFolderPath
            m_Plugin = _Plugin
        End Sub

        ''' <summary>
        ''' Checks the password against the device; a local file has no device to ask and is refused.
        ''' </summary>
        Public Function Execute(ByVal password As String) As Boolean
            m_DeviceManagementInfo.AdminInfo.Password = password
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                Return False
            End If
            Dim controller As New SdkLibV23.PublicInterface.CConfirmAdminController(m_LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_DeviceManagementInfo)
            controller.Execute()
            If controller.LoadResult Then
                m_DeviceManagementInfo = controller.DeviceManagementInfo
            End If
            Return controller.LoadResult
        End Function

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
