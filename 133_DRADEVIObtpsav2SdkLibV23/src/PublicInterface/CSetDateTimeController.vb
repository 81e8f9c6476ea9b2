' Writes a date/time setting to the device through a date/time set sequence shown behind the
' common progress dialog. The constructor builds the sequence from the folders and the flag for
' using the local PC's date and time. It then passes the device management info and gives the
' sequence a new CDevice. DateTimeSetting reads and writes inside that device, so a caller can set
' it between construction and Execute, then read LoadResult and LastError.
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Namespace PublicInterface

    Public Class CSetDateTimeController
        ''' <summary>argment for controller</summary>
        Private m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        ''' <summary> log folder path </summary>
        Private m_LogFolderPath As String
        ''' <summary> data folder path </summary>
        Private m_DataFolderPath As String


        Private m_ComExecutable As ComSequence.IComExecutable


        ''' <summary>this form is parent</summary>
        Private m_ParentForm As Form


        ''' <summary>constructor</summary>
        ''' <param name="_LogFolderPath">log folder path</param>
        ''' <param name="_DataFolderPath">data folder path</param>
        ''' <param name="_DeviceManagementInfo">device management information</param>
        ''' <param name="_SetToLocalPc">Setting date/time as local pc</param>
        ''' <param name="_ParentForm">parent form</param>
        ''' <param name="_ConfirmPassword">Decides to set the password to device confirm dialog</param>
        ''' <param name="_ConfirmSsl">Decides to set the ssl to device confirm dialog</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm

            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' The fresh CDevice gives DateTimeSetting a device to navigate before Execute.
            ' Replacing the sequence's Device later would drop any setting already stored in this
            ' one.
            m_ComExecutable.Device = New DataObjectV23.CDevice

        End Sub

        Public Sub Execute()
            Using fp As New Gui.FCommonProgress
                fp.ComExecutable = m_ComExecutable
                Application.DoEvents()
                ' The dialog is owned by m_ParentForm and disposed by Using even if ShowDialog
                ' throws.
                fp.ShowDialog(m_ParentForm)
            End Using
        End Sub

        'DOM TYPE.

        Public ReadOnly Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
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

        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return m_ComExecutable.LastErrorInfo
            End Get
        End Property

        Public Property DateTimeSetting() As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Unlike the get controller, this returns the live object under Device.DeviceData,
                ' not a copy, so changes to it change what the sequence holds. Each link of the
                ' chain must be non-Nothing.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting)
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class


End Namespace
