' Writes detailed settings to a device through a CDetailInfoWriteSequence, run under a modal
' progress dialog owned by the given form. The constructor passes the target device, folders,
' crypto key and the two user-box flags to the sequence, and gives it the device management info.
' Execute catches exceptions from showing the dialog, disposes the dialog and forces a garbage
' collection. The properties then read the result, the error code, the OpenAPI error detail and
' the device back from the same sequence.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace SdkLibV67.PublicInterface
Public Class CWriteController

    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String
    Dim m_ComExecutable As IComExecutable

    Dim m_Parent As Form
    Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Form)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath

        ' The target device and both box flags are fixed when the sequence is created. The Device
        ' property below reads and writes the sequence's Device.
        m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)
        m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        m_Parent = _Parent

    End Sub
    Public Sub Execute()
        Dim frm As FCommonProgress = New FCommonProgress
        ' An exception from showing the dialog is discarded, so a failure shows only through
        ' LoadResult and the error properties.
        Try
            frm.ComExecutable = m_ComExecutable
            Application.DoEvents()
            frm.ShowDialog(m_Parent)
        Catch ex As Exception
        Finally
            ' Disposal and the forced garbage collection run whether or not ShowDialog threw.
            If frm IsNot Nothing Then
                frm.Dispose()
            End If
            frm = Nothing
            GC.Collect()
        End Try
    End Sub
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
    Public ReadOnly Property LastSdkError() As Integer
        Get
            ' Returns the same value as LastError, converted with CInt.
            Return CInt(m_ComExecutable.LastErrorInfo)
        End Get
    End Property
    Public ReadOnly Property LastOpenApiError() As String
        Get
            Return m_ComExecutable.LastOpenAPIErrorDetail
        End Get
    End Property

    Public Property Device As CDevice
        Get
            Return m_ComExecutable.Device
        End Get
        Set(ByVal value As CDevice)
            m_ComExecutable.Device = value
        End Set
    End Property
End Class
End Namespace
