' Public wrapper that writes detailed device information through a CDetailInfoWriteSequence run
' under a progress dialog. The constructor passes the target device, folders, crypto key and the
' two user-box flags to the sequence, gives it the device management info and keeps the parent
' form. Execute shows the modal dialog owned by that form, catching any exception and always
' disposing the dialog. The result, error, OpenAPI detail and Device properties read or replace
' state held in the sequence, so results are read after Execute.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV53.PublicInterface
    ''' <summary>
    ''' Main Write Controller
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWriteController

        Private m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String

        Private m_ComExecutable As IComExecutable
        Private m_Parent As Windows.Forms.Form


        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Windows.Forms.Form)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath

            ' The target device is handed over at construction; the Device property later returns
            ' whatever the sequence holds and can replace it before Execute.
            Me.m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)

            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            Me.m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' execute writing
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim _Progress As New FCommonProgress
            ' Exceptions from showing the dialog are caught and not rethrown, so a failure shows
            ' only through LoadResult and the error properties. Unlike the load controller, there
            ' is no active-form fallback and no cancel option.
            Try
                _Progress.ComExecutable = Me.m_ComExecutable
                Application.DoEvents()
                _Progress.ShowDialog(Me.m_Parent)
            Catch ex As Exception

            Finally
                ' Dispose runs on both the normal and the exception path, and a forced garbage
                ' collection follows.
                If _Progress IsNot Nothing Then
                    _Progress.Dispose()
                End If
                _Progress = Nothing
                GC.Collect()
            End Try
        End Sub
        ''' <summary>
        ''' Devicemanagementinfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get

        End Property

        ''' <summary>
        ''' Loading result.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadResult() As Boolean

            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get

        End Property

        ''' <summary>
        ''' Error info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR

            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get

        End Property

        ''' <summary>
        ''' get last error number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' Integer form of the enum value that LastError returns.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property
        ''' <summary>
        ''' LastOpenApiError detail string (used to Error message.)
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return Me.m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' DeviceInfo.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Device() As CDevice
            Get
                ' Returns the device held by the sequence, which is the target passed to the
                ' constructor unless it was replaced through this setter.
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property


    End Class
End Namespace
