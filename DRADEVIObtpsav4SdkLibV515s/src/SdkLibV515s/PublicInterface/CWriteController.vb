' Runs the detail-write sequence for a target device behind a modal progress dialog and exposes
' its outcome. The constructor passes the device, folders, key and two user-box flags into a
' CDetailInfoWriteSequence, sets its device management info and stores the parent form. Execute
' shows FCommonProgress with that sequence owned by that parent, disposes the form and forces a
' garbage collection. Exceptions are swallowed, so success or failure is read afterwards from the
' properties, which all forward to the sequence.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace SdkLibV515s.PublicInterface
  Public Class CWriteController

    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As IComExecutable
    ''' <summary>
    ''' Used as the dialog owner exactly as given; unlike the load controller, there is no fallback
    ''' to the active form.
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
    ''' <param name="_CreateUserBoxAuto">ユーザーボックス自動作成フラグ</param>
    ''' <param name="_BoxNameToUserName">デバイスボックス名=ユーザー名変換フラグ</param>
    ''' -------------------------------------------------------------------
    Public Sub New(ByVal _LogFolderPath As String, ByVal _DataFolderPath As String, ByVal _CryptoKey As String, _
                   ByVal _TargetDevice As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean, ByVal _Parent As Form)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      ' The target device and both flags go only to the sequence; the controller keeps none of
      ' them.
      m_ComExecutable = New CDetailInfoWriteSequence(_TargetDevice, _LogFolderPath, m_DataFolderPath, _CryptoKey, _
                                                     _CreateUserBoxAuto, _BoxNameToUserName)

      'デバイス管理情報設定
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
      m_Parent = _Parent
    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     実行処理
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Public Sub Execute()
      ' Created before the Try so the Finally block can dispose it whatever happens inside.
      Dim frm As New FCommonProgress
      Try

        'キャンセル不可なフォーム
        '実行オブジェクトの設定
        frm.ComExecutable = m_ComExecutable
        System.Windows.Forms.Application.DoEvents()
        ' Blocks until the sequence finishes and the form closes; any exception is caught and
        ' dropped below.
        frm.ShowDialog(m_Parent)
      Catch ex As Exception

      Finally
        If (frm IsNot Nothing) Then
          frm.Dispose()
        End If

        frm = Nothing

        ' Forces a blocking collection after every write, once the form has been disposed.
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
        ' Despite the name, reports whether the write sequence succeeded.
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
        ' Same code as LastError, typed as Integer.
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
        ' Detail text of the last error, kept by the sequence alongside the enum code.
        Return m_ComExecutable.LastOpenAPIErrorDetail
      End Get
    End Property


    Public Property Device() As CDevice
      Get
        Return m_ComExecutable.Device
      End Get
      Set(ByVal value As CDevice)
        ' Writes straight into the sequence, which also received the constructor's target device;
        ' the controller stores neither.
        m_ComExecutable.Device = value
      End Set
    End Property


  End Class

End Namespace
