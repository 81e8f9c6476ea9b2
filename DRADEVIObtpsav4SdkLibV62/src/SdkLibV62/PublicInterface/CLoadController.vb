' Lets code outside the SDK load detailed device information through a CDetailInfoLoadSequence run
' behind a cancellable modal progress form. The constructor passes the folder paths, the crypto
' key and the password, SSL and reload flags to the sequence, then attaches the device management
' info. Execute shows the progress form owned by the given parent, or by the active form when no
' parent was given. It discards any exception, so the outcome is known only through LoadResult and
' the error properties, which read the same sequence object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui

Namespace SdkLibV62.PublicInterface
	''' <summary>
	''' 機器読み込みのための入り口クラス(SDK外から使用される想定)
	''' </summary>
	''' <remarks></remarks>
	Public Class CLoadController

		Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Private m_LogFolderPath As String
		Private m_DataFolderPath As String
		Private m_ComExecutable As IComExecutable
		Private m_Parent As System.Windows.Forms.Form

		Public Sub New( _
		  ByVal _LogFolderPath As String, _
		  ByVal _DataFolderPath As String, _
		  ByVal _CryptoKey As String, _
		  ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
		  ByVal _ParentForm As System.Windows.Forms.Form, _
		  ByVal _ConfirmPassword As Boolean, _
		  ByVal _ConfirmSsl As Boolean, _
		  ByVal _Reload As Boolean)
			Me.m_LogFolderPath = _LogFolderPath
			Me.m_DataFolderPath = _DataFolderPath
			Me.m_Parent = _ParentForm

			' Always this concrete type, which the SysOID_Collection setter relies on when it
			' casts back.
			Me.m_ComExecutable = New CDetailInfoLoadSequence( _
			  _LogFolderPath, _
			  Me.m_DataFolderPath, _
			  _CryptoKey, _
			  _ConfirmPassword, _
			  _ConfirmSsl, _
			  _Reload)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

		Public Sub Execute()
			Dim fProgress As FCommonProgress = New FCommonProgress()
			Try
				' Turns on the progress form's cancel option for this load.
				fProgress.EnableCancel = True
				fProgress.ComExecutable = Me.m_ComExecutable
				System.Windows.Forms.Application.DoEvents()
				' With no parent given, the currently active form becomes owner. If no form is
				' active, ActiveForm is Nothing and the dialog opens without an owner.
				If Me.m_Parent Is Nothing Then
                    fProgress.ShowDialog(System.Windows.Forms.Form.ActiveForm)
                Else
                    fProgress.ShowDialog(Me.m_Parent)
                End If
            Catch ex As Exception
				'NOP
            Finally
                If fProgress IsNot Nothing Then
                    fProgress.Dispose()
                End If
                fProgress = Nothing
                ' Forces a garbage collection once the form has been disposed, whether or not
                ' showing it failed.
                GC.Collect()
            End Try
        End Sub

        Public ReadOnly Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property

		Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
			Get
				Return Me.m_ComExecutable.LastErrorInfo
			End Get
		End Property

		Public ReadOnly Property LastSdkError() As Integer
			Get
				Return Me.m_ComExecutable.LastErrorInfo
			End Get
		End Property

		Public ReadOnly Property LastOpenApiError() As String
			Get
				' Returns the sequence's OpenAPI error detail text, separate from the numeric
				' LastErrorInfo.
				Return Me.m_ComExecutable.LastOpenAPIErrorDetail
			End Get
		End Property

		Public Property Device() As DataObjectV62.CDevice
			Get
				Return m_ComExecutable.Device
			End Get
			Set(ByVal Value As DataObjectV62.CDevice)
				m_ComExecutable.Device = Value
			End Set
		End Property

		Public WriteOnly Property SysOID_Collection() As Plugin.InterfaceDefine.CDeviceKeyCollection
			Set(ByVal value As Plugin.InterfaceDefine.CDeviceKeyCollection)
				' Casts to the type built in the constructor to reach SysOID_Collection. The cast
				' holds because m_ComExecutable is assigned only that type in this class.
				DirectCast(Me.m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
			End Set
		End Property

	End Class
End Namespace
