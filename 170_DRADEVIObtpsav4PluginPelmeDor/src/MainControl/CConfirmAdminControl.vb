Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.PublicInterface

Namespace MainControl
    ''' <summary>
    ''' Confirms the administrator password of a device
    ''' </summary>
    Public Class CConfirmAdminControl

#Region "Declaration"
        Private m_Phase2Plugin As CPelmeDor

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_Device As DataObjectV62.CDevice
        Private m_LogFolderPath As String

        ''' <summary>
        ''' This stays False until ConfirmAdminExecute runs.
        ''' </summary>
        Private m_LoadResult As Boolean

        ''' <summary>
        ''' These are set only on failure, so a later success leaves the values from an earlier
        ''' failure in place.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Private, so the control cannot be built without device info, log folder and plugin.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Control constructor
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                       ByVal _LogFolderPath As String,
                       ByVal _Phase2Plugin As CPelmeDor
                       )
            m_LogFolderPath = _LogFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Phase2Plugin = _Phase2Plugin
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' D.M.T. Execute
        ''' </summary>
        Public Function Execute(password As String) As Boolean
            ' The password is written into the caller's info object, which is the object the
            ' controller reads.
            m_DeviceManagementInfo.AdminInfo.Password = password
            If m_DeviceManagementInfo.IsLocalFileManagement Then
            Else
                ConfirmAdminExecute()
            End If
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' D.M.T. Execute
        ''' </summary>
        Public Function Execute() As Boolean
            ConfirmAdminExecute()
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' D.M.T. ConfirmAdminExecute
        ''' </summary>
        Private Sub ConfirmAdminExecute()
            ' The controller receives the log folder, the plugin's data folder, the crypto key and
            ' the info object carrying the password.
            Dim _SDKController As New SdkLibV62.PublicInterface.CConfirmAdminController(
            m_LogFolderPath,
            m_Phase2Plugin.DataFolderPath,
            m_Phase2Plugin.CryptoKey,
            m_DeviceManagementInfo
            )
            _SDKController.Execute()
            m_LoadResult = _SDKController.LoadResult

            If m_LoadResult Then
                m_Device = _SDKController.Device
                ' On success the held info is replaced by the controller's object. Callers should
                ' read DeviceManagementInfo afterwards rather than rely on the object they passed
                ' in.
                m_DeviceManagementInfo = _SDKController.DeviceManagementInfo

            Else
                ' On failure the held info object is not replaced.
                m_LastSdkError = _SDKController.LastSdkError
                m_LastError = _SDKController.LastError

            End If
        End Sub


#End Region


#Region "property"

        Public ReadOnly Property DeviceManagementInfo As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property
#End Region

    End Class
End Namespace
