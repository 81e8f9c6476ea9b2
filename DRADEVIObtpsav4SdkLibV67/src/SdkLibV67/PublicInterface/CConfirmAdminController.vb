' Builds a CConfirmAdminSequence, runs it under a modal progress dialog and reports its outcome.
' The constructor creates the sequence from the log folder, data folder and crypto key, and gives
' it the device management info. Execute hands the sequence to an FCommonProgress dialog and
' blocks until the dialog closes. Every property reads straight from that one sequence, so nothing
' is cached here. Callers construct the controller, optionally assign Device, call Execute, then
' read LoadResult, LastError and Device.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV67.SCSVAccessClass
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address_Book
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Message
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.SdkLibV67.SCSVTransition
Imports System.ComponentModel

Namespace SdkLibV67.PublicInterface
Public Class CConfirmAdminController
    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String
    Dim m_ComExecutable As IComExecutable
    Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath

        ' Each controller has exactly one sequence, and all of the properties below read or write
        ' it.
        m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
        m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo


    End Sub
    Public Sub Execute()
        Dim frm As New FCommonProgress
        frm.ComExecutable = m_ComExecutable
        ' Lets pending window messages be handled before ShowDialog blocks the calling thread.
        Application.DoEvents()
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()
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
    ''' <summary>
    ''' Returns the same LastErrorInfo as LastError, but typed as Integer instead of the enum.
    ''' </summary>
    Public ReadOnly Property LastSdkError() As Integer
        Get
            Return m_ComExecutable.LastErrorInfo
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
