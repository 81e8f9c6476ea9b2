' Loads detailed device information through a CDetailInfoLoadSequence, run under a modal progress
' dialog with cancel enabled. The constructor passes the password, SSL and reload flags straight
' to the sequence and gives it the device management info. Callers may then set Device and
' SysOID_Collection, call Execute, and read LoadResult, the error properties, LastOpenApiError and
' Device, all of which go to that one sequence. Execute catches exceptions raised while the dialog
' is shown, then disposes the dialog and forces a garbage collection.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace SdkLibV67.PublicInterface
Public Class CLoadController

    Dim m_DeviceManagementInfo As CDeviceManagementInfo
    Dim m_LogFolderPath As String
    Dim m_DataFolderPath As String
    Dim m_ComExecutable As IComExecutable

    Dim m_Parent As Form
    Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
        m_LogFolderPath = _LogFolderPath
        m_DataFolderPath = _DataFolderPath
        m_Parent = _ParentForm

		m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
		m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

	End Sub
	Public Sub Execute()
		Dim frm As FCommonProgress = New FCommonProgress
		' An exception raised while showing the dialog is caught and dropped, so callers learn of
		' a failure only through LoadResult and the error properties.
		Try
			frm.EnableCancel = True
			frm.ComExecutable = m_ComExecutable
			Application.DoEvents()
			' When no parent form was given, the application's currently active form becomes the
			' owner; Form.ActiveForm is Nothing when the application has no active form.
			If m_Parent Is Nothing Then
				frm.ShowDialog(Form.ActiveForm)
			Else
				frm.ShowDialog(m_Parent)
			End If
		Catch ex As Exception
		Finally
			' Disposal, clearing the reference and the forced collection all run whether or not
			' ShowDialog threw.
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
            Return m_ComExecutable.LastErrorInfo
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
    Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
        Set(value As CDeviceKeyCollection)
            ' The cast holds because the constructor always creates a CDetailInfoLoadSequence. The
            ' property is write-only, so the collection cannot be read back through this class.
            CType(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
        End Set
    End Property
End Class
End Namespace
