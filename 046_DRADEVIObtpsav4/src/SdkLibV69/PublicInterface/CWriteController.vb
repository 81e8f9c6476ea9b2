' Writes a device's detailed settings through a modal progress dialog owned by the caller's form.
' The constructor builds the write sequence from the target device, the folders, the key and the
' two user-box flags, then gives it the device-management info. Execute runs the sequence in the
' dialog, swallows any exception and always disposes the dialog. The outcome is therefore read
' only from LoadResult and the error properties, and Device reads or replaces the device held by
' the same sequence.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence


Namespace SdkLibV69.PublicInterface
    Public Class CWriteController

        'SDKに渡す情報
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        'SDKから返却される情報（結果）
        Private m_ComExecutable As ComSequence.IComExecutable
        Private m_Parent As Form

        Public Sub New(ByVal _LogFolderPath As String,
             ByVal _DataFolderPath As String, ByVal _CryptoKey As String,
             ByVal _TargetDevice As DataObjectV69.CDevice,
             ByVal _DeviceManagementInfo As CDeviceManagementInfo,
             ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean,
             ByVal _Parent As Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            ' The target device goes to the sequence at construction; later reads and writes go
            ' through the sequence's Device property.
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath,
                                                            _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            ' Stored after the sequence is set up; used only as the dialog owner in Execute.
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' LoadControllerの役割
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim loadProgress As New FCommonProgress
            Try
                'コントローラを任せ、自分自身はComProgressを返却するだけ
                loadProgress.ComExecutable = m_ComExecutable

                Application.DoEvents()
                ' A Nothing parent means no owner is passed; the call blocks until the dialog
                ' closes.
                loadProgress.ShowDialog(m_Parent)
            Catch ex As Exception

            Finally
                ' Runs whether ShowDialog returned or threw; the empty Catch keeps any exception
                ' from leaving Execute.
                If Not loadProgress Is Nothing Then
                    loadProgress.Dispose()
                End If
                loadProgress = Nothing
                ' Forces a full garbage collection after every write.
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
    End Class
End Namespace
