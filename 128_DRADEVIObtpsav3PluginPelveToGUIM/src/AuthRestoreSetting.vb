' Carries the restore options and results between the wizard panels. The start panel writes the
' two restore choices. The progress panel reads the folders, key and device data to build its
' executor, then writes back the outcome, log name, error code and refreshed device and management
' data.
Imports DRADEVIO.bt.psa.v3.Plugin.PelveTo.Library
Imports DRADEVIO.bt.psa.v3.SdkLibV32.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Library

''' <summary>
''' 認証のリストア(選択)パラメータ設定情報
''' </summary>
''' <remarks></remarks>
Public Class AuthRestoreSetting

#Region "*** Public Fields ***"
    ''' <summary>
    ''' Set by the progress panel only when a run fails with a code other than OK; otherwise it is
    ''' never assigned.
    ''' </summary>
    Public LastErrorInfo As CSdkSequence.ESDKLIBERROR
    ''' <summary>リストア時暗号キー</summary>
    Public CryptoKey As String
    ''' <summary>カウンタの流し込みを行うか</summary>
    Public CanRestoreAuthCounter As Boolean = True
    ''' <summary>機器から証明書を取得するか</summary>
    Public CanRestoreReferLicence As Boolean = True
    ''' <summary>サーバープロパティのバックアップファイルを書く込むフォルダ</summary>
    Public DataFolderPath As String
    ''' <summary>正常終了したか</summary>
    Public EndWithSuccess As Boolean = False
    ''' <summary>ログファイル所在地フォルダ</summary>
    Public LogFolderPath As String
    ''' <summary>メッセージボックスタイトル</summary>
    Public MessageBoxTitle As String
    ''' <summary>OpenAPIによる警告情報(リストア処理中に発生する場合がある)</summary>
    Public OpenApiErrorInfo As String = ""
#End Region

#Region "*** Private Fields ***"
    ''' <summary>
    ''' Replaced by a copy of the executor's management info when a run ends; its LocalFileName
    ''' names the cache file.
    ''' </summary>
    Private m_ManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    ''' <summary>
    ''' Its authentication, box, address and admin parts are replaced by the executor's copies after
    ''' a run, and the cache file is written from it on success.
    ''' </summary>
    Private m_Device As DataObjectV32.CDevice
    Private m_SelectedIndex As Integer = 0
    Private m_logFileName As String = ""
#End Region

#Region "*** Public Property ***"
    ''' <summary>
    ''' Sgl.Dat相当
    ''' </summary>
    Public Property Device() As DataObjectV32.CDevice
        Get
            Return Me.m_Device
        End Get
        Set(ByVal value As DataObjectV32.CDevice)
            Me.m_Device = value
        End Set
    End Property

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LogFilename() As String
        Get
            Return Me.m_logFileName
        End Get
        Set(ByVal Value As String)
            Me.m_logFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' mgr.dat 相当
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Get
            Return Me.m_ManagementInfo
        End Get
        Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            Me.m_ManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 選択時のインデックス
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SelectedIndex() As Integer
        Get
            Return Me.m_SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            Me.m_SelectedIndex = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Starts with a name from AppSetting; the progress panel overwrites it with the executor's
        ' LogFileName when the run ends.
        Me.m_logFileName = AppSetting.CInterfaceUtility.GetLogFileName()

    End Sub
End Class
