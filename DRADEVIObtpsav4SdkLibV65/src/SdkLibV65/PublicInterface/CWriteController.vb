' Writes the detailed settings of a target device through a CDetailInfoWriteSequence shown in a
' modal progress dialog owned by the given parent. The target device and the user-box options are
' fixed when the sequence is built, and Device can replace the device afterwards. Execute shows
' the dialog and disposes it in all cases. The result, error and OpenAPI detail properties then
' read from the same sequence.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV65.PublicInterface
    Public Class CWriteController
        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        Private m_ComExecutable As IComExecutable

        Private m_Parent As System.Windows.Forms.Form
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _TargetDevice As CDevice, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As System.Windows.Forms.Form)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath

            ' The device to write arrives here rather than through the Device property.
            ' _CreateUserBoxAuto and _BoxNameToUserName pass to the sequence unchanged.
            m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)

            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            m_Parent = _Parent
        End Sub

        Public Sub Execute()
            Dim Fp As FCommonProgress = New FCommonProgress() 'IDisposableを実装している
            Try
                Fp.ComExecutable = m_ComExecutable

                System.Windows.Forms.Application.DoEvents()
                ' Unlike the load controller there is no ActiveForm fallback, so a Nothing parent
                ' goes straight to ShowDialog.
                Fp.ShowDialog(m_Parent)


            Catch ex As Exception
            Finally
                ' Finally runs even when the empty Catch has dropped an exception, so the dialog
                ' is always disposed and Execute never rethrows. Callers learn the outcome only
                ' from LoadResult and the error properties.
                If Fp IsNot Nothing Then
                    Fp.Dispose()
                End If
                Fp = Nothing

                ' Forces a full garbage collection once the dialog is released, and the caller
                ' waits while it runs.
                System.GC.Collect()
            End Try
        End Sub

#Region "戻り値関連"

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
        ''' Reads the same LastErrorInfo member as LastError, exposed as an Integer.
        ''' </summary>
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

#End Region

        Public Property Device As CDevice
            Set(value As CDevice)
                ' Replaces the target device the sequence received in the constructor, so it must
                ' be set before Execute to change what is written.
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property
    End Class
End Namespace
