' Writes a target device's detail settings by running a CDetailInfoWriteSequence behind a modal
' progress dialog owned by the given parent. The constructor hands the target device, the folders,
' the crypto key and the auto-create-user-box flag to the sequence, then attaches the device
' management info. After Execute returns, the properties read the result and any error codes from
' that same sequence.
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence

Namespace SdkLibV345.PublicInterface
  Public Class CWriteController
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    Private m_Parent As System.Windows.Forms.Form

    Sub New(ByVal _LogFolderPath As String, _
            ByVal _DataFolderPath As String, _
            ByVal _CryptoKey As String, _
            ByVal _TargetDevice As DataObjectV345.CDevice, _
            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _CreateUserBoxAuto As Boolean, _
            ByVal _Parent As System.Windows.Forms.Form)
      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      ' The device to write is fixed when the sequence is built. The Device setter can later swap
      ' it on the sequence.
      m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
      m_Parent = _Parent
    End Sub


    Public Sub Execute()
      Dim fcp As New Gui.FCommonProgress
      Try
        fcp.ComExecutable = m_ComExecutable
        System.Windows.Forms.Application.DoEvents()
        ' The dialog cannot be cancelled here because EnableCancel is not set. A Nothing parent
        ' means the dialog has no owner.
        fcp.ShowDialog(m_Parent)
      Catch ex As Exception
      Finally
        If fcp IsNot Nothing Then
          fcp.Dispose()
        End If
        fcp = Nothing
        GC.Collect()
      End Try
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

    Public ReadOnly Property LastSdkError As Integer
      Get
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    ''' <summary>
    ''' Returns the sequence's OpenAPI error detail text, which is separate from the numeric
    ''' LastErrorInfo code.
    ''' </summary>
    Public ReadOnly Property LastOpenApiError() As String
      Get
        Return m_ComExecutable.LastOpenAPIErrorDetail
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
