' Reads the device's date/time setting through a date/time get sequence shown behind the common
' progress dialog. The constructor creates the sequence from the log and data folders and passes
' it the device management info. Execute shows the dialog modally over the parent form. Afterwards
' DateTimeSetting, LoadResult and LastError all read from that same sequence.
Namespace PublicInterface


    Public Class CGetDateTimeController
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
        ''' <param name="_ParentForm">parent form</param>
        ''' <param name="_ConfirmPassword">Decides to set the password to device confirm dialog</param>
        ''' <param name="_ConfirmSsl">Decides to set the ssl to device confirm dialog</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm

            m_ComExecutable = New ComSequence.CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo


        End Sub

        Public Sub Execute()
            ' Using disposes the dialog even when ShowDialog throws. Passing m_ParentForm keeps
            ' the dialog owned by, and on top of, that form.
            Using fp As New Gui.FCommonProgress
                fp.ComExecutable = m_ComExecutable
                Application.DoEvents()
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

        ''' <summary>
        ''' Both error properties read the same LastErrorInfo; LastSdkError gives it as an Integer.
        ''' </summary>
        Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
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
                ' The getter returns a Copy, so edits to the returned object do not reach the
                ' sequence's device; assign it back through the setter to change it. Every link
                ' from Device down to PermanentSetting must be non-Nothing, or the access throws
                ' NullReferenceException.
                Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy()
            End Get
            Set(ByVal value As DataObjectV23.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' The setter stores the given object itself into DeviceDataB02, so later changes
                ' to that object show up in the device.
                m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class

End Namespace
