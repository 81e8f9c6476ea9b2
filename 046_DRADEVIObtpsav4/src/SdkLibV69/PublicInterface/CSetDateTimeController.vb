' Sets the device date and time through a modal progress dialog owned by the caller's form. The
' constructor builds the set sequence with the folders and the set-to-local-PC flag. It then gives
' that sequence the device-management info and a new CDevice. DateTimeSetting reads and writes the
' setting inside that device, Execute lets the dialog run the sequence, and the result and error
' properties forward to it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent

Namespace SdkLibV69.PublicInterface
    Public Class CSetDateTimeController

        'SDKに渡す情報
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String

        'SDKから返却される情報（結果）
        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As Form

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' Gives the sequence its own CDevice at construction, so DateTimeSetting starts from
            ' this object rather than from a device the caller must supply.
            m_ComExecutable.Device = New DataObjectV69.CDevice()

        End Sub

        ''' <summary>
        ''' LoadControllerの役割
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            ' Using disposes the dialog even if ShowDialog throws.
            Using loadProgress As New FCommonProgress

            'コントローラを任せ、自分自身はComProgressを返却するだけ
            loadProgress.ComExecutable = m_ComExecutable

            Application.DoEvents()
            ' Blocks until the dialog closes; a Nothing parent form means no owner is given.
            loadProgress.ShowDialog(m_ParentForm)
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
        ''' Same LastErrorInfo as LastError, as an Integer.
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                ' Uses DeviceData, whereas CGetDateTimeController goes through DeviceDataB02 and
                ' Copy(); here the property value is returned as it stands.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As CDateTimeSetting)
                ' Writes into the device held by the sequence that Execute runs.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class
End Namespace
