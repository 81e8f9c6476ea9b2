' Runs a CDetailInfoLoadSequence through a cancellable modal progress dialog and exposes what that
' sequence produced. The constructor passes the log and data folders, crypto key and the password,
' SSL and reload flags into the sequence, then attaches the device management info. Execute shows
' Gui.FCommonProgress owned by the given parent form. Afterwards, Device, LoadResult and the three
' error properties all read straight from the same sequence object.
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence

Namespace SdkLibV345.PublicInterface
  Public Class CLoadController
    Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    Private m_Parent As System.Windows.Forms.Form

    Sub New(ByVal _LogFolderPath As String, _
            ByVal _DataFolderPath As String, _
            ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _ParentForm As System.Windows.Forms.Form, _
            ByVal _ConfirmPassword As Boolean, _
            ByVal _ConfirmSsl As Boolean, _
            ByVal _Reload As Boolean)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_Parent = _ParentForm
      ' The sequence is always a CDetailInfoLoadSequence, so the cast in SysOID_Collection always
      ' succeeds.
      m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
    End Sub

    Public Sub Execute()
      Dim fcp As New Gui.FCommonProgress
      Try
        ' Unlike the write and confirm controllers, this dialog lets the user cancel.
        fcp.EnableCancel = True
        fcp.ComExecutable = m_ComExecutable
        System.Windows.Forms.Application.DoEvents()
        ' With no parent supplied, whichever form is currently active becomes the dialog's owner.
        If m_Parent Is Nothing Then
          fcp.ShowDialog(System.Windows.Forms.Form.ActiveForm)
        Else
          fcp.ShowDialog(m_Parent)
        End If
      Catch ex As Exception
      Finally
        ' Exceptions from the dialog are caught without being rethrown, so the caller learns the
        ' outcome only through LoadResult and the error properties. The form is disposed and a
        ' full garbage collection is forced in every case.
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


    Public WriteOnly Property SysOID_Collection() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
      Set(ByVal value As v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
        ' Assigns through the concrete sequence type, because IComExecutable does not carry this
        ' property.
        CType(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
      End Set
    End Property

  End Class
End Namespace
