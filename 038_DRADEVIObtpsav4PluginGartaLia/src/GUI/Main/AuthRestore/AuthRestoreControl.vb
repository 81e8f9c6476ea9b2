' Runs the authentication restore wizard and returns its results to the caller. The constructor
' packs all inputs into one AuthRestoreSetting. Execute hands that same object to a new modal
' wizard. The Result properties read back from that object, so they reflect the state the wizard
' leaves in it and are meant to be read after Execute returns.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace GUI.Main.AuthRestore

''' <summary>
''' Device設定のリストアAPIクラス
''' </summary>
''' <remarks></remarks>
Public Class AuthRestoreControl

    Private m_AuthRestoreSetting As AuthRestoreSetting

    Private m_ParentForm As Form


    ''' <summary>
    '''コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">装置管理方式情報</param>
    ''' <param name="_Device">マスター装置情報</param>
    '''<param name="_Parent">親画面</param>
    ''' <param name="_LogFolderPath">ログフォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号化キー</param>
    ''' <param name="_MessageBoxTitle">メッセージボックスタイトル</param>
    ''' <param name="_HelpFolderPath">ヘルプフォルダパス</param>
    ''' <param name="_DeviceConflict">装置重複チェック結果</param>
    ''' <param name="_CanUseAuthDevice">認証装置使用可否</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _Device As DataObjectV42.CDevice, _
                   ByVal _Parent As Form, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DeviceConflict As Boolean, _
                   ByVal _CanUseAuthDevice As Boolean)

        Me.m_ParentForm = _Parent
        Me.m_HelpFolderPath = _HelpFolderPath

        ' This single object is shared three ways: filled here, given to the wizard in Execute,
        ' and read by the Result properties.
        m_AuthRestoreSetting = New AuthRestoreSetting

        ' ManagementInfo receives the result of Copy() on the passed object. Device, by contrast,
        ' is assigned the caller's object itself.
        With m_AuthRestoreSetting
            'マスター装置情報
            .ManagementInfo = _DeviceManagementInfo.Copy()
            .Device = _Device
            'ログフォルダパスを保持
            .LogFolderPath = _LogFolderPath
            'データフォルダパスを保持
            .DataFolderPath = _DataFolderPath
            '暗号化キーを保持
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
            .DeviceConflict = _DeviceConflict
            .EnableAuthDevice = _CanUseAuthDevice
        End With


    End Sub

    ''' <summary>
    ''' Starts as an empty string, is replaced by _HelpFolderPath in the constructor, and is passed
    ''' to the wizard's constructor in Execute.
    ''' </summary>
    Dim m_HelpFolderPath As String = ""

    ''' <summary>
    ''' ウィザードを起動する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Execute() As Boolean
        ' A new wizard is created on each call, while the setting object carries over between
        ' calls.
        Dim SettingWizard As New AuthRestoreWizard(Me.m_HelpFolderPath)

        'リストアを行うのに必要な情報をセット
        SettingWizard.AuthRestoreSetting = Me.m_AuthRestoreSetting

        SettingWizard.StartPosition = FormStartPosition.CenterParent
        ' The owner is whatever form is active at this moment, not m_ParentForm.
        Dim ret As DialogResult = SettingWizard.ShowDialog(Form.ActiveForm)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the result has been read.
        SettingWizard.Dispose()
        ' Only Cancel gives False. Any other result, for example OK or Abort, gives True.
        If ret = Windows.Forms.DialogResult.Cancel Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' リストア対象装置情報を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultDevice() As DataObjectV42.CDevice
        Get
            ' Returns whatever the setting's Device holds. That is the caller's _Device object
            ' unless it was replaced on the setting.
            Return m_AuthRestoreSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' 管理方式情報を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property

    ''' <summary>
    ''' リストア済みライセンス情報を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            Return m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property

End Class
End Namespace
