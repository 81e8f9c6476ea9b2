' Runs the detail-load sequence for one device behind a cancellable modal progress dialog and
' exposes its outcome. The constructor passes the folders, key and three flags into a
' CDetailInfoLoadSequence and hands it the device management info. Execute shows FCommonProgress
' with that sequence, owned by the given parent or by the active form, then disposes the form and
' forces a garbage collection. Exceptions from Execute are swallowed, so callers judge the run
' only through LoadResult and the error properties, which, like Device and SysOID_Collection, go
' straight to the sequence.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace SdkLibV515s.PublicInterface
  Public Class CLoadController

    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    ''' <summary>
    ''' Owner of the progress dialog; may be Nothing, in which case Execute uses the form active at
    ''' that moment.
    ''' </summary>
    Private m_Parent As Form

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
    ''' <param name="_Reload">再読み込みフラグ</param>
    ''' -------------------------------------------------------------------
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                   ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _ParentForm As Form, ByVal _ConfirmPassword As Boolean, _
                   ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_Parent = _ParentForm
      ' The three Boolean flags are consumed only by the sequence; this controller never reads
      ' them again.
      m_ComExecutable = New CDetailInfoLoadSequence(_LogFolderPath, m_DataFolderPath, _CryptoKey,
                                                    _ConfirmPassword, _ConfirmSsl, _Reload)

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
      Dim frm As New FCommonProgress
      Try
        ' Cancel is allowed here, whereas the write controller never sets this property.
        frm.EnableCancel = True
        '実行オブジェクトの設定
        frm.ComExecutable = m_ComExecutable
        System.Windows.Forms.Application.DoEvents()
        If (m_Parent Is Nothing) Then
          ' Form.ActiveForm is read when Execute runs, so the owner is whichever form of this
          ' application is active then.
          frm.ShowDialog(Form.ActiveForm)
        Else
          frm.ShowDialog(m_Parent)
        End If
      Catch ex As Exception

      Finally
        ' Runs on success, cancel or exception, so the form is disposed before Execute returns.
        If (frm IsNot Nothing) Then
          frm.Dispose()
        End If
        frm = Nothing
        ' Forces a blocking collection after every run, so the time Execute takes includes that
        ' pass.
        GC.Collect()

      End Try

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
        Return m_ComExecutable.LastErrorInfo
      End Get
    End Property

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     最終実行時のエラー内容
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public ReadOnly Property LastOpenApiError() As String
      Get
        ' Holds the sequence's detail text for the last error, as opposed to the enum code from
        ' LastError.
        Return m_ComExecutable.LastOpenAPIErrorDetail
      End Get
    End Property


    Public Property Device() As CDevice
      Get
        Return m_ComExecutable.Device
      End Get
      Set(ByVal value As CDevice)
        m_ComExecutable.Device = value
      End Set
    End Property


    Public WriteOnly Property SysOID_Collection() As CDeviceKeyCollection
      Set(value As CDeviceKeyCollection)
        ' DirectCast succeeds because the constructor always stores a CDetailInfoLoadSequence; if
        ' that type changes, this setter throws InvalidCastException. The value cannot be read
        ' back through this class.
        DirectCast(m_ComExecutable, CDetailInfoLoadSequence).SysOID_Collection = value
      End Set
    End Property

  End Class

End Namespace
