' Runs an administrator confirmation for one device. It hands the device-management info, the log
' folder, and the plugin's data folder and crypto key to CConfirmAdminController. After each run
' it keeps the controller's success flag. On success it takes over the controller's device and
' updated info; on failure it takes its error codes. DeviceManagementInfo therefore reflects the
' controller's output only after a successful run.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV401.PublicInterface


Namespace MainControl
    Public Class CConfirmAdminControl
        Private m_Phase2Plugin As CMitaLio
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_Device As CDevice
        Private m_LogFolderPath As String

        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As ESDKLIBERROR

        ''' <summary>
        ''' Private, so the class cannot be created without its three dependencies.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _LogFolderPath As String, ByVal _Phase2Plugin As CMitaLio)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DeviceManagementInfo = _DeviceManagementInfo

            Me.m_Phase2Plugin = _Phase2Plugin
        End Sub

        Public Function Execute(ByVal password As String) As Boolean
            ' The password is written into the info object given to the constructor before the
            ' check runs, so it stays set even when the check fails.
            Me.m_DeviceManagementInfo.AdminInfo.Password = password

            ' For local-file management nothing runs, so the value returned is the previous
            ' result, or False if no check has run yet.
            If Me.m_DeviceManagementInfo.IsLocalFileManagement Then
                '実装なし
            Else
                ConfirmAdminExecute()
            End If

            Return m_LoadResult
        End Function

        ''' <summary>
        ''' Unlike the password overload, this runs the controller whatever IsLocalFileManagement
        ''' says, using the password already held in the info.
        ''' </summary>
        Public Function Execute() As Boolean
            ConfirmAdminExecute()

            Return m_LoadResult
        End Function

        Private Sub ConfirmAdminExecute()
            Dim cConfirmAdminController As CConfirmAdminController

            cConfirmAdminController = New CConfirmAdminController(Me.m_LogFolderPath, Me.m_Phase2Plugin.DataFolderPath, Me.m_Phase2Plugin.CryptoKey, Me.m_DeviceManagementInfo)
            cConfirmAdminController.Execute()

            m_LoadResult = cConfirmAdminController.LoadResult

            ' On failure the previous device and info stay in place.
            If m_LoadResult Then
                Me.m_Device = cConfirmAdminController.Device
                Me.m_DeviceManagementInfo = cConfirmAdminController.DeviceManagementInfo
            Else
                Me.m_LastSdkError = cConfirmAdminController.LastSdkError
                Me.m_LastError = cConfirmAdminController.LastError
            End If
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
        End Property


    End Class
End Namespace
