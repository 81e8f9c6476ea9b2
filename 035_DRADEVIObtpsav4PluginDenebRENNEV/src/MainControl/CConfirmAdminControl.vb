' Runs the SDK's administrator confirmation for one device and keeps the outcome. Execute may
' first store a password in the device information. ConfirmAdminExecute then builds a
' CConfirmAdminController from the log folder, the plugin's data folder and crypto key, and that
' information, runs it, and copies back the load result. On success the device and the returned
' information replace the stored ones, and the DeviceManagementInfo property exposes them; on
' failure the SDK error codes are kept instead.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71


Namespace MainControl
    Public Class CConfirmAdminControl

#Region "Member Variables"

        ''' <summary>
        ''' Supplies DataFolderPath and CryptoKey for each confirmation run.
        ''' </summary>
        Private m_Phase2Plugin As CDenebRENNEVOPh10Plugin
        Private m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_Device As CDevice

        Private m_LogFolderPath As String
        ''' <summary>
        ''' False until a confirmation runs; both Execute overloads return it.
        ''' </summary>
        Private m_LoadResult As Boolean
        Private m_LastSdkError As Integer
        Private m_LastError As ComSequence.CSdkSequence.ESDKLIBERROR

#End Region

#Region "Constructors"
        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' contructor
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">device information</param>
        ''' <param name="_LogFolderPath">log folder path</param>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _LogFolderPath As String, _
                       ByVal _Phase2Plugin As CDenebRENNEVOPh10Plugin)
            m_LogFolderPath = _LogFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_Phase2Plugin = _Phase2Plugin
        End Sub

#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Execute administrator confirmation of device
        ''' </summary>
        ''' <remarks>-pass by reference device information
        '''          -set last SDK error
        '''          -set last error
        '''          -return result</remarks>
        Public Function Execute(ByVal password As String) As Boolean
            ' The password is written into the stored information before the local-file check, so
            ' it is set even when no SDK call follows. For local-file management the SDK is not
            ' called and the result keeps its previous value, which is False on a new instance.
            m_DeviceManagementInfo.AdminInfo.Password = password
            If Not m_DeviceManagementInfo.IsLocalFileManagement Then
                ConfirmAdminExecute()
            End If
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' Execute administrator confirmation of device
        ''' </summary>
        ''' <remarks>-pass by reference device information
        '''          -set last SDK error
        '''          -set last error
        '''          -return result</remarks>
        Public Function Execute() As Boolean
            ' Unlike the password overload, this runs the SDK call even when IsLocalFileManagement
            ' is set, and it uses whatever password the information already holds.
            ConfirmAdminExecute()
            Return m_LoadResult
        End Function

        Private Sub ConfirmAdminExecute()
            ' A new controller object is created for every run.
            Dim confirm As New SdkLibV71.PublicInterface.CConfirmAdminController(m_LogFolderPath,
                                                                                m_Phase2Plugin.DataFolderPath,
                                                                                m_Phase2Plugin.CryptoKey,
                                                                                m_DeviceManagementInfo)
            confirm.Execute()
            m_LoadResult = confirm.LoadResult
            If m_LoadResult Then
                m_Device = confirm.Device
                ' The SDK's returned information replaces the stored reference, so the property
                ' then reflects the confirmed device.
                m_DeviceManagementInfo = confirm.DeviceManagementInfo
            Else
                ' Error codes are written only on failure, so a later success leaves the previous
                ' codes in place.
                m_LastSdkError = confirm.LastSdkError
                m_LastError = confirm.LastError
            End If
        End Sub
#End Region

        Public ReadOnly Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

    End Class
End Namespace
