' Runs a CDateTimeGetSequence behind the shared progress dialog, centred on a caller-supplied
' parent form, and exposes its outcome. The constructor creates the sequence from the two folder
' paths and passes it the device-management info. Execute hands the sequence to a modal
' FCommonProgress owned by that parent and disposes the form afterwards. The result, error and
' DateTimeSetting properties all read through the sequence, so they are meant to be used after
' Execute returns.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV55.PublicInterface
    Public Class CGetDateTimeController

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
        ByVal _ParentForm As System.Windows.Forms.Form, Optional ByVal _ConfirmPassword As Boolean = False, _
        Optional ByVal _ConfirmSsl As Boolean = False)

            m_LogFolderPath = _LogFolderPath
            m_DataFolderPath = _DataFolderPath
            m_ParentForm = _ParentForm
            ' Only the two folder paths reach this sequence; the device-management info is
            ' assigned on the next line.
            m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)
            m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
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
                ' Reflects the sequence's state after the dialog has closed.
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
        '''データ属性を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns>DateTimeのデータ属性</returns>
        ''' <remarks>3rd-PJ</remarks>
        Public Property DateTimeSetting() As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                '2015.05.14
                Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy
            End Get
            Set(ByVal value As DataObjectV55.Device.AdminSetting.Permanent.CDateTimeSetting)
                ' The getter hands back Copy of the stored setting, while this setter stores the
                ' given object itself under DeviceDataB02; both walk the chain from the sequence's
                ' Device, so that Device must already be set.
                m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
            End Set
        End Property
    End Class

End Namespace
