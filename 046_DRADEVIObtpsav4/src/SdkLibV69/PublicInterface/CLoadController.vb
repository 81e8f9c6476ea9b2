' Loads detailed device information through a cancellable modal progress dialog. The constructor
' builds the load sequence with the folders, key and the password, SSL and reload flags, then
' gives it the device-management info. SysOID_Collection is written straight into that sequence.
' Execute shows the dialog, swallows any exception and always disposes the dialog, so callers
' learn the outcome only from LoadResult and the error properties, which read the same sequence.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence


Namespace SdkLibV69.PublicInterface
    Public Class CLoadController

        'SDKに渡す情報
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        'SDKから返却される情報（結果）
        Private m_ComExecutable As IComExecutable
        Private m_Parent As Form


        Public Sub New(ByVal _LogFolderPath As String,
                           ByVal _DataFolderPath As String, ByVal _CryptoKey As String,
                           ByVal _DeviceManagementInfo As CDeviceManagementInfo,
                           ByVal _ParentForm As Form,
                           ByVal _ConfirmPassword As Boolean,
                           ByVal _ConfirmSsl As Boolean,
                           ByVal _Reload As Boolean)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath,
                                                             _CryptoKey,
                                                             _ConfirmPassword, _ConfirmSsl,
                                                             _Reload)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        ''' <summary>
        ''' LoadControllerの役割
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim loadProgress As New FCommonProgress
            Try
                'コントローラを任せ、自分自身はComProgressを返却するだけ
                loadProgress.EnableCancel = True
                loadProgress.ComExecutable = m_ComExecutable

                Application.DoEvents()
                ' Without a parent the active form becomes owner; Form.ActiveForm is Nothing when
                ' the application has no active form, and the dialog then has no owner.
                If m_Parent Is Nothing Then
                    loadProgress.ShowDialog(Form.ActiveForm)
                Else
                    loadProgress.ShowDialog(m_Parent)
                End If
            Catch ex As Exception

            Finally
                ' Finally runs whether ShowDialog returned or threw; the empty Catch keeps any
                ' exception from leaving Execute.
                If Not loadProgress Is Nothing Then
                    loadProgress.Dispose()
                End If
                loadProgress = Nothing
                ' Forces a full garbage collection after every load.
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
        ''' <summary>
        ''' Same LastErrorInfo as LastError, returned as an Integer.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
        Public ReadOnly Property LastOpenApiError() As String
            Get
                ' Text detail of the last OpenAPI error, alongside the numeric codes above.
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        Public Property Device() As DataObjectV69.CDevice
            Get
                Return m_ComExecutable.Device
            End Get
            Set(ByVal value As DataObjectV69.CDevice)
                m_ComExecutable.Device = value
            End Set
        End Property

        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast cannot fail, since the constructor always stores a
                ' CDetailInfoLoadSequence in m_ComExecutable.
                DirectCast(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property
    End Class
End Namespace
