' Wraps a CConfirmAdminSequence so callers can run it behind a modal progress dialog and then read
' its outcome. The constructor builds the sequence and gives it the device management info, and
' Execute shows Gui.FCommonProgress with that sequence attached. Every property forwards to the
' same sequence object, so nothing is cached here and results should be read after Execute
' returns.
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence

Namespace SdkLibV345.PublicInterface
  Public Class CConfirmAdminController
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    Sub New(ByVal _LogFolderPath As String, _
            ByVal _DataFolderPath As String, _
            ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      ' The crypto key is passed only to the sequence and is not kept on this controller.
      m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
    End Sub

    Public Sub Execute()
      Using fcp As New Gui.FCommonProgress
        fcp.ComExecutable = m_ComExecutable
        ' Pending window messages are processed before the modal dialog blocks the calling thread.
        System.Windows.Forms.Application.DoEvents()
        ' The Using block disposes the form when the dialog closes, even if ShowDialog throws.
        ' Unlike the load and write controllers, no owner form is passed here.
        fcp.ShowDialog()
      End Using
    End Sub

    Public ReadOnly Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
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
    ''' Reads the same LastErrorInfo value as LastError, returned as a plain Integer instead of the
    ''' enum.
    ''' </summary>
    Public ReadOnly Property LastSdkError As Integer
      Get
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property


    Public Property Device() As DataObjectV345.CDevice
      Get
        Return m_ComExecutable.Device
      End Get
      Set(ByVal value As DataObjectV345.CDevice)
        m_ComExecutable.Device = value
      End Set
    End Property

  End Class
End Namespace
