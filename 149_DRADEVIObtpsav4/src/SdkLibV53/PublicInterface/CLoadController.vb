' Public wrapper that runs the detailed-information load sequence under a progress dialog the user
' can cancel. The constructor builds a CDetailInfoLoadSequence from the folders, crypto key and
' the password, SSL and reload flags, then gives it the device management info. Execute shows the
' dialog modally over the given parent or, without one, over the active form. Afterwards the
' result, error, Device and OpenAPI error properties all read the same sequence, and
' SysOID_Collection writes into it.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV53.PublicInterface
    ''' <summary>
    ''' Main Load Controller
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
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
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As System.Windows.Forms.Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_Parent = _ParentForm


            ' Created as CDetailInfoLoadSequence; the SysOID_Collection setter depends on this
            ' when it casts back to that type.
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub


        ''' <summary>
        ''' Excute your process.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Dim _Progress As New FCommonProgress
            ' Any exception raised while setting up or showing the dialog is caught and not
            ' rethrown, so callers learn of a failure only through LoadResult and the error
            ' properties.
            Try
                'ｷｬﾝｾﾙ対応
                _Progress.EnableCancel = True
                _Progress.ComExecutable = Me.m_ComExecutable
                Application.DoEvents()

                If Me.m_Parent Is Nothing Then
                    ' With no parent, Form.ActiveForm is used as the owner; it is Nothing when
                    ' none of the application's forms is active.
                    _Progress.ShowDialog(Windows.Forms.Form.ActiveForm)
                Else
                    _Progress.ShowDialog(Me.m_Parent)
                End If
            Catch ex As Exception

            Finally
                ' Dispose runs whether or not showing the dialog succeeded, and a forced garbage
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
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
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
        ''' Error info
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

        Public Property Device() As CDevice
            Get
                Return Me.m_ComExecutable.Device
            End Get
            Set(ByVal value As CDevice)
                Me.m_ComExecutable.Device = value
            End Set
        End Property

        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                ' The cast holds because the constructor always assigns a CDetailInfoLoadSequence.
                ' The value can be set but not read back through this class.
                CType(Me.m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property
    End Class
End Namespace
