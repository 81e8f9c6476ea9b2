' Runs a CDateTimeSetSequence behind a modal progress dialog owned by the given form. The
' constructor gives the sequence a new CDevice, and DateTimeSetting reads and writes the settings
' held on that device. Execute blocks until the dialog closes; LoadResult and the error codes are
' then read from the sequence. Whether the sequence targets the local PC is fixed by the
' _SetToLocalPc constructor flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui

Namespace SdkLibV521.PublicInterface

    Public Class CSetDateTimeController

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As System.Windows.Forms.Form


        Public Sub New(ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _SetToLocalPc As Boolean, _
                       ByVal _ParentForm As System.Windows.Forms.Form, _
                       Optional ByVal _ConfirmPassword As Boolean = False, _
                       Optional ByVal _ConfirmSsl As Boolean = False)

            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_ParentForm = _ParentForm
            ' _SetToLocalPc goes only to the sequence and cannot be changed later through this
            ' class.
            Me.m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A fresh device means Device is not Nothing, so DateTimeSetting can be reached before
            ' Execute, and a new controller never carries settings over from an earlier one.
            Me.m_ComExecutable.Device = New CDevice

        End Sub

        Public Sub Execute()

            Dim loadProg As FCommonProgress = New FCommonProgress
            loadProg.ComExecutable = m_ComExecutable

            Application.DoEvents()
            ' ShowDialog blocks until the dialog closes, and the dialog is disposed after that.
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

        'プロパティ関連
        Public Property DateTimeSetting As DataObjectV521.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Unlike the get controller, this path goes through DeviceData and returns the
                ' live object, so edits to the result change what the sequence holds.
                Return Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(value As DataObjectV521.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' Replaces the setting object on the sequence's device; DeviceData and its admin
                ' and permanent settings must exist on the new CDevice for this assignment to
                ' succeed.
                Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property


    End Class

End Namespace
