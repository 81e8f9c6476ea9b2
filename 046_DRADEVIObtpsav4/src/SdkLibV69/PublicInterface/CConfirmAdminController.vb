' Runs the confirm-admin communication sequence behind a modal progress dialog and exposes its
' outcome. The constructor builds the sequence from the folders and key and hands it the
' device-management info. Execute passes that sequence to the dialog and blocks until it closes,
' and the properties then read result, errors and device from the same sequence object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence


Namespace SdkLibV69.PublicInterface
    Public Class CConfirmAdminController

        'SDKに渡す情報
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String

        'SDKから返却される情報（結果）
        Private m_ComExecutable As IComExecutable

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
        End Sub

        ''' <summary>
        ''' LoadControllerの役割
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' Using disposes the dialog even when ShowDialog throws.
            Using loadProgress As New FCommonProgress

            'コントローラを任せ、自分自身はComProgressを返却するだけ
            loadProgress.ComExecutable = m_ComExecutable

            Application.DoEvents()
            ' No owner is passed, so WinForms uses the active window as owner; the call returns
            ' only after the dialog closes, so properties read afterwards see the finished run.
            loadProgress.ShowDialog()
            End Using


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
        ''' Same LastErrorInfo value as LastError, returned as its Integer code.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes the sequence's Device property directly; this controller keeps no
        ''' device of its own.
        ''' </summary>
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
