' Starts the device-restore wizard and collects its results. The constructor packs the caller's
' device, management info, folder paths, crypto key, title and flags into one AuthRestoreSetting.
' Execute passes that same object to a modal AuthRestoreWizard, so the Result properties read
' whatever the wizard left in it. Read them only after Execute returns True.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Namespace GUI.Main.AuthRestore
''' <summary>
''' 管理ツール用機器復旧ウィザードコントロールクラス
''' </summary>
''' <remarks></remarks>
Public Class AuthRestoreControl

#Region "メンバー"
    ''' <summary>機器復旧ウィザード設定クラス</summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting
    ''' <summary>親フォーム</summary>
    Private m_ParentForm As Form
    ''' <summary>ヘルプフォルダパス</summary>
    Private m_HelpFolderPath As String = ""

    ''' <summary>メーカーKM機かを表すプロパティ</summary>
    Private m_IsVendorKM As Boolean
    ''' <summary>IPフィルタールール設定を行える状態かどうか</summary>
    Private m_CanIpfilterNow As Boolean = False
#End Region

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">管理情報</param>
    ''' <param name="_Device">機器設定データ</param>
    ''' <param name="_Parent">機器復旧ウィザードフォーム</param>
    ''' <param name="_LogFolderPath">ログフォルダパス</param>
    ''' <param name="_DataFolderPath">データフォルダパス</param>
    ''' <param name="_CryptoKey">暗号化キー</param>
    ''' <param name="_MessageBoxTitle">MessageBoxタイトル</param>
    ''' <param name="_DeviceConflict">機器矛先チェック</param>
    ''' <param name="_CanUseAuthDevice">唯一認証装置フラグ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _Device As CDevice, _
                   ByVal _Parent As System.Windows.Forms.Form, _
                   ByVal _LogFolderPath As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DeviceConflict As Boolean, _
                   ByVal _CanUseAuthDevice As Boolean, _
                   ByVal _CanIpfilterNow As Boolean, _
                   ByVal _IsVendorKM As Boolean)
        ' IsVendorKM and CanIpfilterNow are kept on this class, not in the setting, and are set on
        ' the wizard form one by one in Execute.
        m_ParentForm = _Parent
        m_HelpFolderPath = _HelpFolderPath
        m_IsVendorKM = _IsVendorKM
        m_CanIpfilterNow = _CanIpfilterNow
        m_AuthRestoreSetting = New AuthRestoreSetting
        With m_AuthRestoreSetting
            ' ManagementInfo goes through Copy() before it is stored, while _Device is assigned
            ' directly.
            .ManagementInfo = _DeviceManagementInfo.Copy()
            .Device = _Device
            .LogFolderPath = _LogFolderPath
            .DataFolderPath = _DataFolderPath
            .CryptoKey = _CryptoKey
            .MessageBoxTitle = _MessageBoxTitle
            .DeviceConflict = _DeviceConflict
            .EnableAuthDevice = _CanUseAuthDevice
        End With

    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' 復旧した機器設定データ
    ''' </summary>
    Public ReadOnly Property ResultDevice() As CDevice
        Get
            ' Read after Execute, this is the Device held in the shared setting, as the wizard
            ' left it.
            Return m_AuthRestoreSetting.Device
        End Get
    End Property

    ''' <summary>
    ''' 復旧した管理情報
    ''' </summary>
    Public ReadOnly Property ResultManagementInfo() As CDeviceManagementInfo
        Get
            Return m_AuthRestoreSetting.ManagementInfo
        End Get
    End Property

    ''' <summary>
    ''' 参照ライセンスをリストアすることができるか
    ''' </summary>
    Public ReadOnly Property ResultCanRestoreReferLicence() As Boolean
        Get
            ' Only passes on the flag from the setting; nothing in this class sets it.
            Return m_AuthRestoreSetting.CanRestoreReferLicence
        End Get
    End Property


#End Region

#Region "Method"
    ''' <summary>
    ''' 機器復旧ウィザードの実行
    ''' </summary>
    Public Function Execute() As Boolean
        ' The Using block disposes the wizard form once ShowDialog returns, whether the function
        ' leaves through either Return or an exception.
        Using authForm As New Main.AuthRestore.AuthRestoreWizard(m_HelpFolderPath)
        authForm.IsVendorKM = Me.m_IsVendorKM
        ' The wizard and this class share the same setting instance, which is how the wizard's
        ' changes reach ResultDevice and ResultManagementInfo.
        authForm.AuthRestoreSetting = Me.m_AuthRestoreSetting
        authForm.StartPosition = FormStartPosition.CenterParent
        authForm.CanIpfilterNow = m_CanIpfilterNow
        '機器復旧設定処理実行中にキャンセルボタンが押されたか確認し結果を返す
        If authForm.ShowDialog(Form.ActiveForm) = DialogResult.Cancel Then
            Return False
        Else
            Return True
        End If
        End Using
    End Function

#End Region


End Class
End Namespace
