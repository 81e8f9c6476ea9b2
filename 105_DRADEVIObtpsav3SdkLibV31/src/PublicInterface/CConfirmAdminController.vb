' Wraps an administrator-confirmation sequence for callers. The constructor builds the sequence
' from the log folder, data folder and crypto key, then hands it the device management info.
' Execute shows it in a modal progress dialog, and the properties afterwards read results back
' from the same sequence object. Nothing is cached here, so each property read reflects the
' sequence's current state.
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace PublicInterface

  ''' <summary>
  ''' 管理者確認用コントロールクラス
  ''' </summary>
  Public Class CConfirmAdminController

#Region "Member"

    Private m_DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo

    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As ComSequence.IComExecutable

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
                   ByVal _DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath

      ' Every delegating property below reads through this object; the folder fields are only kept
      ' alongside it.
      m_ComExecutable = New ComSequence.CConfirmAdminSequence(_LogFolderPath, _
                                                       m_DataFolderPath, _
                                                          _CryptoKey)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    Public Sub Execute()

      Using f As Gui.FCommonProgress = New Gui.FCommonProgress()

        f.ComExecutable = m_ComExecutable

        System.Windows.Forms.Application.DoEvents()
        ' No owner is passed, so WinForms uses the currently active window as the owner. Using
        ' disposes the dialog once it closes.
        f.ShowDialog()

      End Using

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
        ' The raw integer SDK error is cast to ESDKLIBERROR. An integer without a named member
        ' still casts and shows as the plain number.
        Return CType(m_ComExecutable.LastSdkErrorInfo, ComSequence.CSdkSequence.ESDKLIBERROR)
      End Get
    End Property

    Public ReadOnly Property LastSdkError() As Integer
      Get
        Return m_ComExecutable.LastSdkErrorInfo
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
        m_ComExecutable.Device = value
      End Set
    End Property

#End Region

  End Class

End Namespace
