' Runs an admin-confirmation sequence against a device behind a modal progress dialog, then
' exposes its outcome. The constructor builds a CConfirmAdminSequence and hands it the management
' info. A caller may set Device, then calls Execute, and afterwards reads the result, error and
' management-info properties. Each of those properties reads straight from that one sequence
' object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV65

Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence


Namespace SdkLibV65.PublicInterface
    Public Class CConfirmAdminController

        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        Private m_ComExecutable As IComExecutable

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            ' The sequence is held only as IComExecutable, and every property below delegates to
            ' it. The crypto key is used only in this constructor call.
            m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)

            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        Public Sub Execute()
            Dim pro As New FCommonProgress()
            pro.ComExecutable = m_ComExecutable

            System.Windows.Forms.Application.DoEvents()

            ' ShowDialog with no owner blocks until the dialog closes. A form shown this way is
            ' not disposed when it closes, so Dispose follows.
            pro.ShowDialog()
            pro.Dispose()
        End Sub

#Region "戻り値関連"

        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo
            End Get

        End Property


        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return m_ComExecutable.ExecuteResult
            End Get
        End Property


        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property


        ''' <summary>
        ''' Reads the same LastErrorInfo member as LastError, but exposes it as an Integer instead
        ''' of the enum.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

#End Region

        Public Property Device As CDevice
            Set(value As CDevice)
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

    End Class
End Namespace
