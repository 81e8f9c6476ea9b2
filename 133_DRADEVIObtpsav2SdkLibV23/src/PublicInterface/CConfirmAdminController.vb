' Runs a confirm-admin communication sequence behind the shared progress dialog and exposes its
' outcome. The constructor builds the sequence from the log and data folders and the crypto key,
' then hands it the device management info. Execute shows the dialog modally with that sequence,
' and afterwards the properties read result, error and device straight from the sequence. Callers
' construct, optionally set Device, call Execute, then read LoadResult and LastError.
Namespace PublicInterface

    Public Class CConfirmAdminController
        ''' <summary>argment for controller</summary>
        Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        ''' <summary> log folder path </summary>
        Private m_LogFolderPath As String
        ''' <summary> data folder path </summary>
        Private m_DataFolderPath As String


        Private m_ComExecutable As ComSequence.IComExecutable


        ''' <summary>constructor</summary>
        ''' <param name="_LogFolderPath">log folder path</param>
        ''' <param name="_DataFolderPath">data folder path</param>
        ''' <param name="_DeviceManagementInfo">device management information</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            m_ComExecutable = New ComSequence.CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo


        End Sub


        Public Sub Execute()
            ' The dialog is shown with no owner and disposed once it closes. DoEvents first
            ' processes pending window messages.
            Dim fp As New Gui.FCommonProgress
            fp.ComExecutable = m_ComExecutable
            Application.DoEvents()
            fp.ShowDialog()
            fp.Dispose()
        End Sub

        'DOM TYPE.

        Public ReadOnly Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' LastError and LastSdkError read the same LastErrorInfo; LastSdkError gives it as an
        ''' Integer.
        ''' </summary>
        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' Device reads and replaces the sequence's own device, not a copy held by this controller.
        ''' </summary>
        Public Property Device() As DataObjectV23.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal Value As DataObjectV23.CDevice)
                m_ComExecutable.Device = Value
            End Set
        End Property


    End Class

End Namespace
