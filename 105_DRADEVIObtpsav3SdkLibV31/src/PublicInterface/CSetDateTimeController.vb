' Writes a date and time setting to a device through a date-time set sequence, shown in a modal
' progress dialog owned by the caller's form. The constructor builds the sequence from the folders
' and the local-PC flag. It then gives the sequence the device management info and a new empty
' device. DateTimeSetting reads and writes through that device, and the result and error
' properties read back from the same sequence.
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Namespace PublicInterface

  ''' <summary>
  ''' 現在時間設定処理用コントロールクラス
  ''' </summary>
  Public Class CSetDateTimeController

#Region "Member"

    Private m_DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo

    Private m_LogFolderPath As String
    Private m_DataFolderPath As String
    Private m_ComExecutable As ComSequence.IComExecutable
    Private m_ParentForm As Form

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
                   ByVal _SetToLocalPc As Boolean, _
                   ByVal _ParentForm As Form, _
                   Optional ByVal _ConfirmPassword As Boolean = False, _
                   Optional ByVal _ConfirmSsl As Boolean = False)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath
      m_ParentForm = _ParentForm

      m_ComExecutable = New ComSequence.CDateTimeSetSequence(_LogFolderPath, _
                                                       m_DataFolderPath, _
                                                       _SetToLocalPc)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo
      ' A fresh device is created here so that the DateTimeSetting accessors have a device to
      ' reach through before any run.
      m_ComExecutable.Device = New DataObjectV31.CDevice

    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    Public Sub Execute()

      Using f As Gui.FCommonProgress = New Gui.FCommonProgress()

        f.ComExecutable = m_ComExecutable

        System.Windows.Forms.Application.DoEvents()
        ' The caller's form becomes the dialog's owner, and Using disposes the dialog after it
        ' closes.
        f.ShowDialog(CType(m_ParentForm, IWin32Window))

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
        ' The integer SDK error is cast to ESDKLIBERROR. An unnamed value still casts and shows as
        ' the plain number.
        Return CType(m_ComExecutable.LastSdkErrorInfo, ComSequence.CSdkSequence.ESDKLIBERROR)
      End Get
    End Property

    Public ReadOnly Property LastSdkError() As Integer
      Get
        Return m_ComExecutable.LastSdkErrorInfo
      End Get
    End Property

    ''' <summary>
    ''' 日時設定
    ''' </summary>
    Public Property DateTimeSetting() As CDateTimeSetting
      Get
        ' Returns the stored object itself, not a copy, so the caller's edits change the device
        ' data directly. This path uses DeviceData, not DeviceDataB02 as the get controller does.
        Return m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting
      End Get
      Set(ByVal value As CDateTimeSetting)
        m_ComExecutable.Device.DeviceData.DeviceAdminSetting.PermanentSetting.DateTimeSetting = value
      End Set
    End Property

#End Region

  End Class

End Namespace
