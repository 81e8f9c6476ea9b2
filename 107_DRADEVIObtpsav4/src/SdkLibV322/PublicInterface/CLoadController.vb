' Loads detailed device information by running a load sequence behind a cancellable modal progress
' window. The constructor passes the folders, key, password and SSL flags and the reload flag to
' the sequence, then attaches the management info. Execute shows the dialog owned by the given
' parent or the active form, swallows any exception and always disposes the form. The loaded
' Device, result flag and error values are read from the sequence through the properties.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV322.PublicInterface
    Public Class CLoadController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As ComSequence.IComExecutable
        Private m_Parent As System.Windows.Forms.Form

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
            ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As System.Windows.Forms.Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, _
                       ByVal _Reload As Boolean)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm
            ' The sequence is always a CDetailInfoLoadSequence; SysOID_Collection depends on this.
            m_ComExecutable = New ComSequence.CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        Public Sub Execute()
            Dim FormLoadFase As New SdkLibV322.Gui.FCommonProgress
            ' Any exception raised while the dialog is set up or shown is caught and dropped, so
            ' Execute never throws; callers must check LoadResult and the error properties.
            Try
                ' Of these controllers, only this one sets EnableCancel on the progress form.
                FormLoadFase.EnableCancel = True
                FormLoadFase.ComExecutable = m_ComExecutable
                Application.DoEvents()
                ' With no parent given at construction, the form active at this moment becomes the
                ' owner.
                If m_Parent Is Nothing Then
                    FormLoadFase.ShowDialog(Form.ActiveForm)
                Else
                    FormLoadFase.ShowDialog(m_Parent)
                End If
            Catch ex As Exception
            Finally
                ' There is no Using here, so the form is disposed in Finally; a full garbage
                ' collection is then forced after every run, whether it succeeded or not.
                If FormLoadFase IsNot Nothing Then FormLoadFase.Dispose()
                FormLoadFase = Nothing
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


        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' Returns the same LastErrorInfo as LastError, typed as Integer instead of the enum.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' Returns the sequence's LastOpenAPIErrorDetail text, next to the error code.
        ''' </summary>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property


        Public Property Device() As DataObjectV322.CDevice
            Set(ByVal value As DataObjectV322.CDevice)
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

        ''' <summary>
        ''' The cast cannot fail, since the constructor always creates a CDetailInfoLoadSequence.
        ''' </summary>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal value As CDeviceKeyCollection)
                CType(m_ComExecutable, ComSequence.CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property

    End Class
End Namespace
