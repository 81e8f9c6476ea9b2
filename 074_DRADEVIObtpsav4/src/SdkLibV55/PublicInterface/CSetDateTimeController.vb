' Runs a CDateTimeSetSequence behind the shared progress dialog and exposes its results. The
' constructor passes the folder paths and the local-PC flag to the sequence, gives it the
' device-management info and a fresh CDevice. Callers then fill DateTimeSetting, which writes into
' that device object, before calling Execute. Execute hands the sequence to a modal
' FCommonProgress owned by the stored parent form and disposes the form afterwards.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV55.PublicInterface
    Public Class CSetDateTimeController

        'コンストラクタに要求される設定(パスとPC変換キー)をパラメータとして保持
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private m_LogFolderPath As String
        Private m_DataFolderPath As String
        Private m_ComExecutable As IComExecutable
        Private m_ParentForm As System.Windows.Forms.Form

        '2013.02.12 SDKインタフェース課題対応
        '今まで引数がなかったが、、更新ボタンがおされな限り取得データが更新されないため
        '引数を追加
        '2016/02/18 パスワードエラーの時の対応とSSLエラーの時の対応
        Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, _
        ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
        ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As System.Windows.Forms.Form, _
        Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)
            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm
            ' _SetToLocalPc goes only to the sequence; the password and SSL flags are not passed
            ' on.
            m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

            ' A new CDevice is created up front so the DateTimeSetting getter and setter have a
            ' device object to walk into before anything else assigns one.
            m_ComExecutable.Device = New DataObjectV55.CDevice

        End Sub
        Public Sub Execute()
            Dim frmProgress As FCommonProgress
            frmProgress = New FCommonProgress
            frmProgress.ComExecutable = m_ComExecutable
            Application.DoEvents()
            'フォームの中央表示のため修正 2015.08.09
            frmProgress.ShowDialog(m_ParentForm)
            frmProgress.Dispose()

        End Sub
        ''<v1.0.1.0追加>機器設定情報プロパティ　※読み取り専用
        Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ComExecutable.DeviceManagementInfo

            End Get

        End Property

        Public ReadOnly Property LoadResult() As Boolean
            Get
                ' Reflects the sequence's state after Execute.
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
                ' Same LastErrorInfo as LastError, returned as an Integer.
                Return m_ComExecutable.LastErrorInfo
            End Get

        End Property
        ''' <summary>
        ''' DateTimeSettingに対する値の取得/設定反映
        ''' </summary>
        ''' <value>DateTimeSettingデータ属性</value>
        ''' <returns>Device.AdminSetting.Permanent.DateTimeSetting</returns>
        ''' <remarks>3rd-PJ用</remarks>
        Public Property DateTimeSetting() As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                ' Returns the stored setting object itself, reached through DeviceData, so changes
                ' made to it are seen directly by the sequence's device.
                Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' Replaces the setting inside the CDevice created in the constructor, unless a
                ' caller has since swapped the sequence's Device.
                m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property

    End Class

End Namespace
