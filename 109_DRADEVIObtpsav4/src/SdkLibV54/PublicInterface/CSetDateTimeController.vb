' Wraps setting a device's clock. The constructor builds a CDateTimeSetSequence from the folder
' paths and the _SetToLocalPc flag, attaches the device management info and gives the sequence a
' new CDevice. Execute runs the sequence inside a modal FCommonProgress dialog owned by the given
' form. The date-time value travels through DateTimeSetting, which reads and writes a setting
' inside that sequence's device, and results are read back through the other properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV54.PublicInterface

    Public Class CSetDateTimeController
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.IComExecutable
        Private m_ParentForm As Form
        ''' <summary>
        ''' 初期化処理をします。
        ''' </summary>
        ''' <param name="_LogFolderPath">ログフォルダパスです。</param>
        ''' <param name="_DataFolderPath">データフォルダパスです。</param>
        ''' <param name="_CryptoKey">暗号鍵です。</param>
        ''' <param name="_DeviceManagementInfo">機器情報制御クラスです。</param>
        ''' <remarks></remarks>
        Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String _
            , ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, _
                            Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)

            Me.m_LogFolderPath = _LogFolderPath
            Me.m_DataFolderPath = _DataFolderPath
            Me.m_ParentForm = _ParentForm
            Me.m_ComExecutable =
                New DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            Me.m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
            ' A new CDevice replaces whatever device the sequence started with, so DateTimeSetting
            ' works on this object from construction onward.
            Me.m_ComExecutable.Device = New CDevice()
        End Sub


        ''' <summary>
        ''' 機器時刻設定処理を実行します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute()
            Using form As New DRADEVIO.bt.psa.v4.SdkLibV54.Gui.FCommonProgress
                form.ComExecutable = m_ComExecutable
                ' Messages are pumped once before the dialog opens. Using disposes the dialog even
                ' if ShowDialog throws, and the exception still reaches the caller.
                Application.DoEvents()
                form.ShowDialog(m_ParentForm)
            End Using
        End Sub
        ''' <summary>
        ''' 機器情報制御クラスを取得します。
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
        ''' 実行結果読込を設定します。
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
        ''' 最後の具体的な処理結果を取得します。
        ''' </summary>
        ''' <value>最後の具体的な処理結果です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastError() As DRADEVIO.bt.psa.v4.SdkLibV54.ComSequence.CSdkSequence.ESDKLIBERROR
            Get
                ' The error value comes from the sequence after Execute, not from any state in
                ' this controller.
                Return Me.m_ComExecutable.LastErrorInfo
            End Get
        End Property
        ''' <summary>
        ''' 最後の処理結果をSdk上のエラー番号で取得します。
        ''' </summary>
        ''' <value>最後のエラー番号です。</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LastSdkError() As Integer
            Get
                ' The ESDKLIBERROR value is converted to its underlying integer for callers that
                ' compare numeric SDK error codes.
                Return CType(Me.m_ComExecutable.LastErrorInfo, Integer)
            End Get
        End Property
        Public Property DateTimeSetting() As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Returns the setting object held under Device.DeviceData itself, so changes made
                ' to it alter the sequence's device directly. A Nothing at any link of the chain
                ' raises a NullReferenceException.
                Return Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' The given object replaces the setting inside the sequence's device.
                Me.m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property
    End Class

End Namespace
