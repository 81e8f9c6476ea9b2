Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    ''' <summary>
    ''' Confirms the administrator password of a device
    ''' </summary>
    Public Class CConfirmAdminControl

        Private m_Plugin As CGsLpMPh10Plugin
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String

        ''' <summary>
        ''' This stays False until ConfirmAdminExecute runs, so a device managed from a local
        ''' file is not confirmed.
        ''' </summary>
        Private m_LoadResult As Boolean

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _Plugin As CGsLpMPh10Plugin)
            m_LogFolderPath = _LogFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Plugin = _Plugin
        End Sub

        ''' <summary>
        ''' Writes the password into the info object and confirms it with the device.
        ''' </summary>
        Public Function Execute(ByVal password As String) As Boolean
            m_DeviceManagementInfo.AdminInfo.Password = password
            If Not m_DeviceManagementInfo.IsLocalFileManagement Then
                ConfirmAdminExecute()
            End If
            Return m_LoadResult
        End Function

        Private Sub ConfirmAdminExecute()
            Dim _SDKController As New SdkLibV322.PublicInterface.CConfirmAdminController(m_LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_DeviceManagementInfo)
            _SDKController.Execute()
            m_LoadResult = _SDKController.LoadResult
            ' On success the held info is replaced by the controller's object.
            If m_LoadResult Then
                m_DeviceManagementInfo = _SDKController.DeviceManagementInfo
            End If
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
