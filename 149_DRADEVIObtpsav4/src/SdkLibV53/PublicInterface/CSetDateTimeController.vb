' Public wrapper that writes date and time settings through a CDateTimeSetSequence run under a
' progress dialog. The constructor passes the folders and the local-PC flag to the sequence, then
' gives it the device management info and a newly constructed CDevice. The caller then fills
' DateTimeSetting, which lives inside that device, and calls Execute. Execute shows the modal
' dialog owned by the parent form, and the result and error properties read the sequence
' afterwards.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV53.PublicInterface
    ''' <summary>
    ''' Set date and time controller
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String


        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As System.Windows.Forms.Form

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <param name="_LogFolderPath"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_CryptoKey"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String,
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As System.Windows.Forms.Form,
                       Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm


            ' The crypto key and the two confirm flags given to the constructor are not passed to
            ' this sequence; _SetToLocalPc is passed unchanged.
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A device is attached here so DateTimeSetting has an object to work through before
            ' Execute.
            m_ComExecutable.Device = New CDevice
        End Sub

        ''' <summary>
        ''' Excute your process.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()

            Using _Progress As New FCommonProgress
                _Progress.ComExecutable = Me.m_ComExecutable
                ' Lets pending window messages run before the modal dialog blocks this thread.
                Application.DoEvents()
                ' The Using block disposes the dialog once it closes.
                _Progress.ShowDialog(m_ParentForm)
            End Using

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
        ''' DateTimeSettingAccessor
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateTimeSetting() As DataObjectV53.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Reads and writes through Device.DeviceData on the sequence, which is the device
                ' created in the constructor unless Device was replaced. Every object along the
                ' path must be non-null, and no Copy is taken here.
                Return Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As DataObjectV53.Device.AdminSetting.Permanent.CDateTimeSetting)
                Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class
End Namespace
