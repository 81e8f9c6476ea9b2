' Writes a date-and-time setting to a device through a CDateTimeSetSequence in a modal progress
' dialog. The constructor builds the sequence from the two folder paths and the local-PC flag,
' then gives it the device management info and a new CDevice. The crypto key and the confirm flags
' are accepted but not handed on. DateTimeSetting reads and writes the setting inside that device,
' and Execute shows FCommonProgress owned by the parent form and returns after it closes.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV50.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace SdkLibV50.PublicInterface
  Public Class CSetDateTimeController

    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    Private m_ParentForm As Form

    ''' -------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolderPath">ログフォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号化コード</param>
    ''' <param name="_DeviceManagementInfo">対象デバイスマネージメント情報</param>
    ''' <param name="_SetToLocalPc">PCのdatetimeをSetするフラグ</param>
    ''' -------------------------------------------------------------------
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                   ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _SetToLocalPc As Boolean, ByVal _ParentForm As Form, _
                   Optional ByVal _ConfirmPassword As Boolean = False, Optional ByVal _ConfirmSsl As Boolean = False)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_ParentForm = _ParentForm
      m_ComExecutable = New CDateTimeSetSequence(_LogFolderPath, m_DataFolderPath, _SetToLocalPc)

      'デバイス管理情報設定
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
      ' This class sets no other device, so this one gives DateTimeSetting an object to read and
      ' write before Execute runs.
      m_ComExecutable.Device = New CDevice()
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
        ' Blocks until the dialog closes. Using then disposes it, while the sequence and its
        ' device remain for the result properties.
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
        ' Reports the set sequence's ExecuteResult, despite the name LoadResult.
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
        ' Goes through DeviceData rather than DeviceDataB02 as in the get controller, and returns
        ' the stored object without calling Copy().
        Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
      End Get
      Set(ByVal value As CDateTimeSetting)
        ' The chain needs every nested object of the device to exist. The value lands in the
        ' device that the sequence carries into Execute.
        m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
      End Set
    End Property


  End Class

End Namespace
