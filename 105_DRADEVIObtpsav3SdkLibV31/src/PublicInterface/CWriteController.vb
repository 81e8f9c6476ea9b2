' Writes a prepared device object to a device. The constructor passes the target device, the
' folders, the crypto key and the user-box flag to a detail-write sequence, then gives it the
' device management info. Execute runs that sequence in a modal progress dialog owned by the given
' parent and always disposes the dialog. The result, the SDK error, the Open API error text and
' the device are then read from the sequence.
Imports DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace PublicInterface

  Public Class CWriteController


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
                   ByVal _TargetDevice As DataObjectV31.CDevice, _
                   ByVal _DeviceManagementInfo As PluginInterface.DeviceManagement.CDeviceManagementInfo,
                   ByVal _CreateUserBoxAuto As Boolean,
                   ByVal _Parent As Form)

      m_LogFolderPath = _LogFolderPath
      m_DataFolderPath = _DataFolderPath

      ' The target device goes to the sequence here. The Device property later reads or replaces
      ' the sequence's device.
      m_ComExecutable = New ComSequence.CDetailInfoWriteSequence(_TargetDevice,
                                                       _LogFolderPath, _
                                                       m_DataFolderPath, _
                                                          _CryptoKey, _CreateUserBoxAuto)
      m_ComExecutable.DeviceManagementInfo = _DeviceManagementInfo

      m_Parent = _Parent

    End Sub

    ''' <summary>
    ''' 実行
    ''' </summary>
    Public Sub Execute()

      Dim f As Gui.FCommonProgress = New Gui.FCommonProgress()
      Try

        f.ComExecutable = m_ComExecutable

        System.Windows.Forms.Application.DoEvents()

        ' There is no fallback to the active form here, unlike the load controller; the given
        ' parent is used as the owner as it stands.
        f.ShowDialog(m_Parent)

      Catch ex As Exception
        ' Any exception is swallowed, so check LoadResult and LastError to learn whether the write
        ' worked. Finally disposes the dialog and forces a collection on every path.
        Exit Sub
      Finally

        If Not f Is Nothing Then
          f.Dispose()
        End If

        f = Nothing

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
        ' The integer SDK error is cast to ESDKLIBERROR. A value with no named member still casts
        ' and shows as the plain number.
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
        m_ComExecutable.Device = value
      End Set
    End Property

#End Region

  End Class

End Namespace
