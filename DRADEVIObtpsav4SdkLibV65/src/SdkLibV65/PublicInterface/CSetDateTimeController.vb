' Writes a date and time setting to a device via a CDateTimeSetSequence run in a modal progress
' dialog owned by the given parent form. The constructor gives the sequence a new CDevice. A
' caller sets DateTimeSetting on that device, calls Execute, then reads LoadResult and the error
' properties. The SetToLocalPc flag goes to the sequence unchanged.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.SdkLibV65.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence


Namespace SdkLibV65.PublicInterface
    Public Class CSetDateTimeController


        Private m_DeviceManagementInfo As CDeviceManagementInfo

        Private m_LogFolderPath As String

        Private m_DataFolderPath As String

        Private m_ComExecutable As IComExecutable

        Private m_ParentForm As System.Windows.Forms.Form

        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As System.Windows.Forms.Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm

            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)

            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            ' Gives the sequence a fresh device, so that DateTimeSetting has an object to reach
            ' through before Execute. It replaces any device the sequence already held.
            m_ComExecutable.Device = New CDevice
        End Sub

        Public Sub Execute()
            Dim pro As New FCommonProgress()
            pro.ComExecutable = m_ComExecutable

            System.Windows.Forms.Application.DoEvents()
            ' m_ParentForm owns the dialog and takes no input until the sequence's dialog closes.
            ' Dispose is needed because a modal form is not disposed on close.
            pro.ShowDialog(m_ParentForm)
            pro.Dispose()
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

#End Region

        ''' <summary>
        ''' Uses Device.DeviceData rather than DeviceDataB02, unlike the get controller. The getter
        ''' returns the stored object itself, so changes to it reach the data the sequence holds.
        ''' </summary>
        Public Property DateTimeSetting As CDateTimeSetting
            Get
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(value As CDateTimeSetting)
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class
End Namespace
