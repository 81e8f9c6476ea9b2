' Lets callers run one CDetailInfoWriteSequence for a target device behind a progress dialog. The
' constructor builds the sequence from the device, folder paths, crypto key and box options, and
' passes it the device-management info. Execute shows a modal FCommonProgress that holds the
' sequence. Device and every read-only property read straight through to that same sequence
' object, so after Execute returns they report its result, error codes and data.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui

Namespace SdkLibV62.PublicInterface
    ''' <summary>
    ''' 機器書込(詳細情報)のための入り口クラス(SDK外から使用される想定)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWriteController

        Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' The sequence is created once here and kept for the controller's lifetime. Execute and
        ''' every property use this one object, so a controller instance stands for a single write.
        ''' </summary>
        Public Sub New( _
          ByVal _LogFolderPath As String, _
          ByVal _DataFolderPath As String, _
          ByVal _CryptoKey As String, _
          ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice, _
          ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
          ByVal _CreateUserBoxAuto As Boolean, _
          ByVal _BoxNameToUserName As Boolean, _
          ByVal _Parent As System.Windows.Forms.Form)

            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath

            Me.m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, Me.m_DataFolderPath, _CryptoKey, _CreateUserBoxAuto, _BoxNameToUserName)

            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            Me.m_Parent = _Parent

        End Sub

        Public Sub Execute()
            Dim fProgress As FCommonProgress = New FCommonProgress()
            Try
                fProgress.ComExecutable = Me.m_ComExecutable
                ' DoEvents lets pending window messages be processed before the modal dialog
                ' opens.
                System.Windows.Forms.Application.DoEvents()
                ' The dialog is modal over m_Parent, so Execute returns only after it closes. Any
                ' exception is swallowed, so the outcome must be read from LoadResult and the
                ' error properties.
                fProgress.ShowDialog(Me.m_Parent)
            Catch ex As Exception
                'NOP
            Finally
                ' Disposal and GC.Collect run whether or not showing the dialog threw.
                If fProgress IsNot Nothing Then
                    fProgress.Dispose()
                End If
                fProgress = Nothing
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
        ''' <summary>
        ''' Returns the same LastErrorInfo value as LastError, converted to Integer.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        Public ReadOnly Property LastOpenApiError() As String
            Get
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

    End Class
End Namespace
