' Plug-ins 172, 038, 169, 170, 171, 174 and 176 compile this file too, with IOPPH10PLUGIN, GARTALIA, GSMIOPPH10PLUGIN, PELMEDOR, ICARUSPH10PLUGIN, IT5PH33PLUGIN or IT5PH42PLUGIN defined.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV40.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.CiOpPh10Plugin
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV42.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.GartaLia.CGartaLia
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV345.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.CGsMiOpPh10Plugin
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.CPelmeDor
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV65.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.CIcarusPh10Plugin
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.CIT5Ph33Plugin
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV613.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.CIT5Ph42Plugin
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV34.PublicInterface
Imports CPluginDevice = DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
Imports CPhase2Plugin = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.CiOpPh20Plugin
#End If

Namespace MainControl
    ''' <summary>
    ''' Confirms the administrator password of a device
    ''' </summary>
    Public Class CConfirmAdminControl

#Region "Declaration"
        ''' <summary>
        ''' Only its DataFolderPath and CryptoKey are read, when each confirmation run builds its
        ''' controller.
        ''' </summary>
        Private m_Phase2Plugin As CPhase2Plugin

        ''' <summary>
        ''' Holds the password set by Execute(password). After a successful run it is replaced by
        ''' the controller's DeviceManagementInfo, which the DeviceManagementInfo property then
        ''' returns.
        ''' </summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' Set only after a successful run, to the device the controller reports.
        ''' </summary>
        Private m_Device As CPluginDevice
        Private m_LogFolderPath As String

        ''' <summary>
        ''' False until a confirmation has run; each run overwrites it, and both Execute overloads
        ''' return it.
        ''' </summary>
        Private m_LoadResult As Boolean

        ''' <summary>
        ''' The two error fields are written only when a run fails, so after a later success they
        ''' still hold the earlier failure's values.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As ESDKLIBERROR

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Kept private so the control cannot be made without the management info, log folder and
        ''' plug-in that ConfirmAdminExecute reads.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Control constructor
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                       ByVal _LogFolderPath As String,
                       ByVal _Phase2Plugin As CPhase2Plugin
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
            ' The password is stored before the branch, so the management info gets it even when
            ' no device is contacted.
            m_DeviceManagementInfo.AdminInfo.Password = password
            ' For local file management nothing is confirmed, and the call returns m_LoadResult as
            ' an earlier run left it, or False if none has run.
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
            ' Unlike the other overload, this one always runs the confirmation, whether or not the
            ' device uses local file management, with whatever password the management info
            ' already holds.
            ConfirmAdminExecute()
            Return m_LoadResult
        End Function

        ''' <summary>
        ''' D.M.T. ConfirmAdminExecute
        ''' </summary>
        Private Sub ConfirmAdminExecute()
            ' A new controller is made on every run, so results carry over between runs only
            ' through the fields set below.
            Dim _SDKController As New CConfirmAdminController(
            m_LogFolderPath,
            m_Phase2Plugin.DataFolderPath,
            m_Phase2Plugin.CryptoKey,
            m_DeviceManagementInfo
            )
            _SDKController.Execute()
            m_LoadResult = _SDKController.LoadResult

            If m_LoadResult Then
                m_Device = _SDKController.Device
                ' Taking the controller's management info means the DeviceManagementInfo property
                ' returns what the device run produced; on failure the earlier object stays.
                m_DeviceManagementInfo = _SDKController.DeviceManagementInfo

            Else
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
