' Loads detailed device information. The constructor builds a detail-load sequence from the
' folders, the crypto key and the password, SSL and reload flags, then gives it the device
' management info. Execute shows the sequence in a cancelable modal progress dialog and always
' disposes the dialog afterwards. The result, the errors, the Open API error text and the loaded
' device are then read from the sequence.
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace PublicInterface

  ''' <summary>
  ''' 詳細情報読み込み処理用コントロールクラス
  ''' </summary>
  Public Class CLoadController

#Region "Member"

    Private m_DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo

    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As ComSequence.IComExecutable
    Private m_Parent As Form

#End Region

#Region "Method"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolderPath"></param>
    ''' <param name="_DataFolderPath"></param>
    ''' <param name="_CryptoKey"></param>
    ''' <param name="_DeviceManagementInfo"></param>
    Public Sub New(ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _ParentForm As Form, _
                   ByVal _ConfirmPassword As Boolean, _
                   ByVal _ConfirmSsl As Boolean, _
                   ByVal _Reload As Boolean)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_Parent = _ParentForm
      m_ComExecutable = New ComSequence.CDetailInfoLoadSequence(_LogFolderPath, _
                                                       m_DataFolderPath, _
                                                          _CryptoKey, _
                                                          _ConfirmPassword, _
                                                          _ConfirmSsl, _
                                                          _Reload)

      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo


    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    Public Sub Execute()

      Dim f As Gui.FCommonProgress = New Gui.FCommonProgress()

      Try

        ' Cancel is turned on for this dialog, which the other controllers leave at its default.
        f.EnableCancel = True

        f.ComExecutable = m_ComExecutable

        System.Windows.Forms.Application.DoEvents()

        ' With no parent, the active form becomes the owner. Form.ActiveForm is Nothing when the
        ' application has no active form.
        If m_Parent Is Nothing Then
          f.ShowDialog(Form.ActiveForm)
        Else
          f.ShowDialog(m_Parent)
        End If
      Catch ex As Exception
        ' Any exception while showing the dialog is swallowed. Callers learn of a failure only
        ' through LoadResult and the error properties, and the Finally block still runs.
        Exit Sub
      Finally
        If Not f Is Nothing Then
          f.Dispose()
        End If

        f = Nothing

        ' Disposing the dialog, clearing the local and forcing a collection happen on every exit
        ' path, including the one where an exception was swallowed.
        System.GC.Collect()
      End Try

    End Sub

#End Region

#Region "ComExecutableへ委譲(DeviceManagementInfo&ComSequenceExecuteResult)"

    ''' <summary>
    ''' デバイス管理情報
    ''' </summary>
    Public ReadOnly Property DeviceManagementInfo() As PluginInterface.DeviceManagement.CDeviceManagementInfo
      Get
        Return m_ComExecutable.DeviceManagementInfo
      End Get
    End Property

    ''' <summary>
    ''' 読み込み結果
    ''' </summary>
    Public ReadOnly Property LoadResult() As Boolean
      Get
        Return m_ComExecutable.ExecuteResult
      End Get
    End Property


    ''' <summary>
    ''' エラー
    ''' </summary>
    Public ReadOnly Property LastError() As ComSequence.CSdkSequence.ESDKLIBERROR
      Get
        Return CType(m_ComExecutable.LastSdkErrorInfo, ComSequence.CSdkSequence.ESDKLIBERROR)
      End Get
    End Property

    Public ReadOnly Property LastSdkError() As Integer
      Get
        Return m_ComExecutable.LastSdkErrorInfo
      End Get
    End Property

    ''' <summary>
    ''' エラー詳細
    ''' </summary>
    Public ReadOnly Property LastOpenApiError() As String
      Get
        Return m_ComExecutable.LastOpenAPIErrorDetail
      End Get
    End Property

    ''' <summary>
    ''' デバイスデータ
    ''' </summary>
    Public Property Device() As DataObjectV31.CDevice
      Get
        Return m_ComExecutable.Device
      End Get
      Set(ByVal value As DataObjectV31.CDevice)
        ' Setting Device replaces the sequence's device object, and later reads return the new
        ' one.
        m_ComExecutable.Device = value
      End Set
    End Property

#End Region

  End Class

End Namespace
