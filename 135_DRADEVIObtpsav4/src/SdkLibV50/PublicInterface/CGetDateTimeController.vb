' Reads a device's date-and-time setting through a date/time get sequence shown in a modal
' progress dialog. The constructor builds a CDateTimeGetSequence from the two folder paths and
' gives it the device management info; the crypto key and the two confirm flags are accepted but
' not handed on. Execute shows FCommonProgress owned by the parent form and returns after it
' closes. The result, error and DateTimeSetting properties then read from that same sequence
' object.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV50.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace SdkLibV50.PublicInterface
  Public Class CGetDateTimeController

    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    ''' <summary>
    ''' Shared state behind every property below.
    ''' </summary>
    Private m_ComExecutable As IComExecutable
    ''' <summary>
    ''' Owner for the progress dialog, so the dialog is modal to that form.
    ''' </summary>
    Private m_ParentForm As Form


    ''' -------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolderPath">ログフォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号化コード</param>
    ''' <param name="_DeviceManagementInfo">対象デバイスマネージメント情報</param>
    ''' <param name="_ConfirmPassword">パスワードを確認するフラグ</param>
    ''' <param name="_ConfirmSsl">SSLのONOFFを確認するフラグ</param>
    ''' -------------------------------------------------------------------
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form, Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_ParentForm = _ParentForm
      m_ComExecutable = New CDateTimeGetSequence(_LogFolderPath, m_DataFolderPath)

      'デバイス管理情報設定
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     実行処理
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public Sub Execute()

      'キャンセル可能なフォーム
      Using frm As New FCommonProgress
      '実行オブジェクトの設定
      frm.ComExecutable = m_ComExecutable
      System.Windows.Forms.Application.DoEvents()
      ' Blocks until the dialog closes; Using then disposes it.
      frm.ShowDialog(m_ParentForm)
      End Using

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     デバイス情報
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
      Get
        Return m_ComExecutable.DeviceManagementInfo
      End Get
    End Property

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     最終実行結果
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public ReadOnly Property LoadResult() As Boolean
      Get
        Return m_ComExecutable.ExecuteResult
      End Get
    End Property


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     最終実行時のエラー内容
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
      Get
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     最終実行時のエラー内容(Int)
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public ReadOnly Property LastSdkError() As Integer
      Get
        ' Integer form of the LastError enum.
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    Public Property DateTimeSetting() As CDateTimeSetting
      Get
        ' Returns Copy(), so editing the returned object does not change the device data; write it
        ' back through the setter. The chain goes through DeviceDataB02 and needs Device and each
        ' nested object to be non-Nothing.
        Return m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.Copy()
      End Get
      Set(ByVal value As CDateTimeSetting)
        ' Assigns the given object directly, without the Copy() that the getter applies.
        m_ComExecutable.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
      End Set
    End Property


  End Class

End Namespace
