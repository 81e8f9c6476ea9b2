' Runs a CDateTimeGetSequence behind a modal progress dialog owned by the given form, then exposes
' the results. The caller constructs the controller and calls Execute, which blocks until the
' dialog closes. After that the caller reads LoadResult, the error codes and DateTimeSetting, all
' taken from the sequence's state. DateTimeSetting hands out a copy, so callers cannot change the
' sequence's data through the object they read.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui

Namespace SdkLibV521.PublicInterface

    Public Class CGetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        ''' <summary>
        ''' Owner window for the progress dialog that Execute shows.
        ''' </summary>
        Private m_ParentForm As System.Windows.Forms.Form

        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _ParentForm As System.Windows.Forms.Form, _
                       Optional ByVal _ConfirmPassword As Boolean = False, _
                       Optional ByVal _ConfirmSsl As Boolean = False)

            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_ParentForm = _ParentForm
            ' Uses the field assigned two lines above, so the sequence receives _DataFolderPath.
            Me.m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

        End Sub

        Public Sub Execute()

            Dim loadProg As FCommonProgress = New FCommonProgress
            loadProg.ComExecutable = m_ComExecutable

            Application.DoEvents()
            ' ShowDialog blocks until the dialog closes, and only then is the dialog disposed.
            loadProg.ShowDialog(m_ParentForm)
            loadProg.Dispose()

        End Sub


        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return Me.m_ComExecutable.DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' 書確認結果を返す
        ''' </summary>
        Public ReadOnly Property LoadResult() As Boolean
            Get
                Return Me.m_ComExecutable.ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' SDKライブラリのエラーコードを返す
        ''' </summary>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' SDKライブラリのエラーコードを返す
        ''' </summary>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property

        Public Property DateTimeSetting As DataObjectV521.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Returns a copy, so changing the returned object does not alter the device data.
                ' This class never sets Device, so the whole chain from Device to DateTimeSetting
                ' must already be populated when this is read.
                Return Me.m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy
            End Get
            Set(value As DataObjectV521.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' The setter stores the given reference without copying it, unlike the getter.
                Me.m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class

End Namespace
