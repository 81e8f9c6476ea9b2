' Runs the authentication-restore wizard for a caller and hands back what it produced. The
' constructor packs the management info, device, folder paths, crypto key, message title and flags
' into one AuthRestoreSetting, and Execute shows AuthRestoreWizard modally on that same object.
' After Execute returns, the caller reads the Result properties, which return fields of the shared
' setting, so they show whatever the wizard left in it.
Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' 認証情報復元依頼クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthRestoreControl

#Region "メンバー変数"
        ''' <summary>
        ''' The wizard receives this very object in Execute, and the Result properties read it back
        ''' afterwards.
        ''' </summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting      ' 本体ウインドウへのパラメータ 
        Private m_ParentForm As Form                            ' 本クラス呼び出し側（UIを持たないクラスで呼ばれることもある）  
        Private m_HelpFolderPath As String = ""                 ' ヘルプフォルダーパス
        Private m_IsVendorKM As Boolean                         ' デバイスベンダー情報
        Private m_CanIpfilterNow As Boolean = False
#End Region

#Region "コンストラクタ"
        ''' <summary>
        '''  実行環境情報設定後、コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _Device As DataObjectV62.CDevice, _
                       ByVal _Parent As Form, _
                       ByVal _LogFolderPath As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _MessageBoxTitle As String, _
                       ByVal _HelpFolderPath As String, _
                       ByVal _DeviceConflict As Boolean, _
                       ByVal _CanUseAuthDevice As Boolean, _
                       ByVal _CanIpfilterNow As Boolean, _
                       ByVal _IsVendorKM As Boolean _
                       )

            m_ParentForm = _Parent
            m_HelpFolderPath = _HelpFolderPath
            m_IsVendorKM = _IsVendorKM
            m_CanIpfilterNow = _CanIpfilterNow

            'デバイス管理パラメータを格納するための、パラメータオブジェクトの作成
            m_AuthRestoreSetting = New AuthRestoreSetting

            ' データクラスフォルダーの設定
            With m_AuthRestoreSetting
                ' ManagementInfo is stored as the result of Copy, whereas _Device is stored as the
                ' caller's own reference.
                .ManagementInfo = _DeviceManagementInfo.Copy
                .Device = _Device
                .LogFolderPath = _LogFolderPath             ' ログフォルダパス
                .DataFolderPath = _DataFolderPath           ' データフォルダパス
                .CryptoKey = _CryptoKey                     ' 暗号キー
                .MessageBoxTitle = _MessageBoxTitle         ' メッセージボックスタイトル
                .DeviceConflict = _DeviceConflict           ' データ競合発生時の処理選択（管理台帳が更新済みの場合にtrue）
                ' A card or biometric setting of the backup that the device does not support
                ' (DeviceConflict) is not restored: the device keeps its own.
                .EnableAuthDevice = _CanUseAuthDevice AndAlso Not _DeviceConflict       ' 認証デバイス要素の利用可否
            End With

        End Sub
#End Region

#Region "実行"
        ''' <summary>
        ''' 実行
        ''' </summary>
        ''' <returns> 残機情報復元状態 true:成功 false:失敗,中断</returns>
        ''' <remarks></remarks>
        Public Function Execute() As Boolean

            ' The help folder path goes to the wizard's constructor; the other values are set as
            ' properties before it is shown.
            Dim AuthRestoreUI As AuthRestoreWizard = New AuthRestoreWizard(m_HelpFolderPath)
            AuthRestoreUI.IsVendorKM = m_IsVendorKM
            AuthRestoreUI.AuthRestoreSetting = m_AuthRestoreSetting
            AuthRestoreUI.StartPosition = FormStartPosition.CenterParent
            AuthRestoreUI.CanIpfilterNow = m_CanIpfilterNow

            ' UI実行＆終了待機
            Dim result As DialogResult = AuthRestoreUI.ShowDialog(Form.ActiveForm)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' once its result has been read.
            AuthRestoreUI.Dispose()

            ' Only Cancel counts as failure; any other dialog result, such as OK, makes Execute
            ' return True.
            If result = DialogResult.Cancel Then
                Return False
            End If

            Return True

        End Function
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' [Device]プロパティ(リードオンリ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResultDevice() As DataObjectV62.CDevice
            Get
                ' Returns the Device held in the shared setting, which is the instance given to
                ' the constructor unless the wizard replaced it.
                Return m_AuthRestoreSetting.Device
            End Get
        End Property

        Public ReadOnly Property ResultManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_AuthRestoreSetting.ManagementInfo           'この戻り値があることで、データベースへの上書き処理になるため、呼び出し側との兼ね合いを要考慮。
            End Get
        End Property

        Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
            Get
                Return m_AuthRestoreSetting.CanRestoreReferLicence
            End Get
        End Property

#End Region

    End Class
End Namespace
