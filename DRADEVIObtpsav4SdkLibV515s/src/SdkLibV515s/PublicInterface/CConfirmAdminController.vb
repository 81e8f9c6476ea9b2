' Runs the admin-confirmation sequence for one device behind a modal progress dialog and exposes
' its outcome. The constructor builds a CConfirmAdminSequence from the folders and key and hands
' it the device management info. Execute shows an FCommonProgress form that drives that sequence
' and returns when the form closes. Every property reads from or writes to that same sequence
' object, so results mean something only after Execute returns and reflect its latest run.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace SdkLibV515s.PublicInterface
  Public Class CConfirmAdminController

    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    ''' <summary>
    ''' Created once in the constructor and never replaced, so repeated Execute calls reuse the same
    ''' sequence and each property reads its current state.
    ''' </summary>
    Private m_ComExecutable As IComExecutable


    ''' -------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolderPath">ログフォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号化コード</param>
    ''' <param name="_DeviceManagementInfo">対象デバイスマネージメント情報</param>
    ''' -------------------------------------------------------------------
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_ComExecutable = New CConfirmAdminSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey)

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
      ' Lets pending window messages run before the modal dialog takes over the message loop.
      System.Windows.Forms.Application.DoEvents()
      ' ShowDialog blocks until the form closes; there is no Catch, so an exception here
      ' propagates to the caller after Using disposes the form.
      frm.ShowDialog()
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
        ' Named LoadResult here too, but it reports whether the confirmation sequence succeeded.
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
        ' Same value as LastError, returned through an Integer-typed property for callers that
        ' compare numeric codes.
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    Public Property Device() As CDevice
      Get
        Return m_ComExecutable.Device
      End Get
      Set(ByVal value As CDevice)
        ' Writes straight into the sequence; the controller keeps no copy of the device.
        m_ComExecutable.Device = value
      End Set
    End Property


  End Class

End Namespace
