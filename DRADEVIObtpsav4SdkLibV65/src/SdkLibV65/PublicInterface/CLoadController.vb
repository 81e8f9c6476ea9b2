' Loads detailed device information through a CDetailInfoLoadSequence shown in a cancellable modal
' progress dialog. The constructor passes the crypto key and the password, SSL and reload flags to
' the sequence. Before Execute, a caller may supply the Device and the SysOID collection to query.
' Execute shows the dialog and disposes it whatever happens. Afterwards LoadResult, the error
' properties and Device read from the same sequence.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV65.PublicInterface
    Public Class CLoadController
        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        Private m_ComExecutable As IComExecutable

        Private m_Parent As System.Windows.Forms.Form

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _ParentForm As System.Windows.Forms.Form, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_Parent = _ParentForm

            ' The sequence is stored as IComExecutable, but its concrete type is
            ' CDetailInfoLoadSequence. The SysOID_Collection setter relies on that when it casts
            ' back.
            m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey, _ConfirmPassword, _ConfirmSsl, _Reload)

            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        Public Sub Execute()
            Dim Fp As FCommonProgress = New FCommonProgress() 'IDisposableを実装している
            Try
                ' Cancel is enabled here, whereas the other controllers leave EnableCancel
                ' untouched.
                Fp.EnableCancel = True

                Fp.ComExecutable = m_ComExecutable

                System.Windows.Forms.Application.DoEvents()
                ' With no parent given, the dialog is owned by whichever form of the application
                ' is active right now. ActiveForm is Nothing if none is active.
                If m_Parent Is Nothing Then
                    Fp.ShowDialog(System.Windows.Forms.Form.ActiveForm)
                Else
                    Fp.ShowDialog(m_Parent)
                End If

            Catch ex As Exception
            Finally
                ' Finally runs even after the empty Catch drops an exception, so the dialog is
                ' always disposed once created. Execute never rethrows, so callers must judge
                ' success from LoadResult and the error properties.
                If Fp IsNot Nothing Then
                    Fp.Dispose()
                End If
                Fp = Nothing

                ' Forces a full garbage collection after the dialog is released, and the calling
                ' thread waits while it runs.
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

        ''' <summary>
        ''' Gives the sequence's LastOpenAPIErrorDetail text, kept apart from the enum and Integer
        ''' error codes.
        ''' </summary>
        Public ReadOnly Property LastOpenApiError() As String
            Get
                Return m_ComExecutable.LastOpenAPIErrorDetail
            End Get
        End Property

#End Region

        Public Property Device As CDevice
            Set(value As CDevice)
                m_ComExecutable.Device = value
            End Set
            Get
                Return m_ComExecutable.Device
            End Get
        End Property

        ''' <summary>
        ''' 機器に問い合わせを行うコレクション。
        ''' </summary>
        Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
            Set(value As CDeviceKeyCollection)
                ' The cast always succeeds, because the constructor is the only place
                ' m_ComExecutable is assigned. The value goes straight to the sequence, and there
                ' is no getter to read it back.
                CType(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
            End Set
        End Property

    End Class
End Namespace
