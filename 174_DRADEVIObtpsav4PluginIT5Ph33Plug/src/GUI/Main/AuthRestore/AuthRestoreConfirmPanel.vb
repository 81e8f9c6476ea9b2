' Confirmation page of the authentication restore wizard: it lists the authentication mode about
' to be restored and, for modes that keep them, the number of registered users and tracks. The
' owner must assign AuthRestoreSetting before the control loads and before the wizard reads
' EnableNext, because both the Load handler and the vendor check dereference that setting.
' DoUserSetting and DoTrackSetting decide which count rows appear. The Next button is relabelled
' from resources as the start of the process.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Ipfilter
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Properties
Imports DRADEVIO.bt.psa.v2.Plugin.LDAPImportLib
Imports DRADEVIO.bt.psa.v2.Plugin.LDAPImportLib.Misc

Namespace GUI.Main.AuthRestore

Public Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "IWizardPanel 実装 - プロパティ (CaptionCancel)"
    ''' <summary>
    ''' キャンセルボタン カスタムキャプション 該当しないため、値は返しません (String.Empty)
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return String.Empty
        End Get
    End Property

#End Region

#Region "変数定義"
    'このパネルの状態*********************************************
    '
    'backupsetting情報    
    Private m_AuthRestoreSetting As AuthRestoreSetting
    '**************************************************************

#End Region

#Region "Windows フォーム デザイナーで生成されたコード "
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        initControl()
    End Sub
#End Region
    ''' <summary>
    ''' True only for UserAuth and UserAuthAndTrack, the modes that carry user records; every other
    ''' mode, including an unlisted value, gives False and so adds no user count row.
    ''' </summary>
    Public Function DoUserSetting(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return True
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is the one
    ''' mode for which both this and DoUserSetting return True, so both count rows appear for it.
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting) As Boolean
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return True
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False
            Case Else
                Return False
        End Select
    End Function

#Region "IWizardPanel 実装 - プロパティ (Caption*, Enable*)"


    ''' <summary>
    ''' 「次へ」ボタン EnableXXX に True を返します。
    ''' </summary>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Next stays disabled while chkVendorKM rejects the device's track mode; every other
            ' condition leaves it enabled.
            Return chkVendorKM()
        End Get
    End Property


    ''' <summary>
    ''' 「キャンセル」ボタン EnableXXX に True を返します。
    ''' </summary>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 「次へ」ボタン キャプション プロセスを開始するのラベルを返します。
    ''' </summary>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            'プロセスの開始処理時にボタン名変更
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    ''' <summary>
    ''' 独自で前へボタンの制御は行っていないため、バックアップ要素選択画面への
    ''' 遷移は Wizard 側に任せます。そのため、常に True を返します。
    ''' </summary>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            'Wizard 側制御任せ
            Return True
        End Get
    End Property
#End Region

#Region "IWizardPanel 実装 - イベント (OnNextEvent)"
    ''' <summary>
    ''' 次へ進む要求が発生したとき、発行されるイベントです。
    ''' </summary>
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
#End Region

#Region "加工して返す"
    ''' <summary>
    ''' Maps the exact, case-sensitive strings Felica, Mifare and Hid to localized labels; any other
    ''' value, including Nothing or a different casing such as FELICA, yields String.Empty.
    ''' </summary>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        Dim sCardTypeName As String = String.Empty
        Select Case sCardType
            Case "Felica"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select

        Return sCardTypeName
    End Function

    ''' <summary>
    ''' For a device with IsDeviceVendorKM set, Next is allowed only when TrackMode.TrackType is
    ''' exactly the string None, and any other TrackType returns False; TrackType must not be
    ''' Nothing, since Equals is called on it. Devices without the flag always pass.
    ''' </summary>
    Private Function chkVendorKM() As Boolean

        If m_AuthRestoreSetting.IsDeviceVendorKM = True Then
            If m_AuthRestoreSetting.Device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") = False Then
                'NG
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Private方"

    Private Sub SetAuthenticateMode()
        If m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount OrElse _
           m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly OrElse _
           m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
            Dim authMode As CAuthSetting.EAuthModeSimple = m_AuthRestoreSetting.Device.DeviceDataB01.Authentication.AuthSetting.SimpleAuthenticateMode
        End If
    End Sub

    ''' <summary>
    ''' Folds the server variants into the plain labels: UserAuth, UserAuthAndServer,
    ''' UserAuthAndExtServer and Server share the UserAuth label, and the four variants that include
    ''' tracking share the UserAuthAndTrack label. MiddleServer and unlisted values yield an empty
    ''' string.
    ''' </summary>
    Private Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan

            Case CAuthSetting.EAuthModeSimple_MideVan.None
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.Server
                Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return ""
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Compares the enum names as strings rather than the values, so the result is True when the
    ''' name of the mode is None and False for every other mode.
    ''' </summary>
    Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) Then
            Return True
        End If
        Return False
    End Function

#End Region

#Region "初期設定"
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so the style helper sees the already
    ''' created controls and ToolTip1.
    ''' </summary>
    Private Sub initControl()

        ' Global.
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

    End Sub
#End Region

#Region "Event Handling"

    ''' <summary>
    ''' Because the list is built here, AuthRestoreSetting has to be assigned between construction
    ''' and the first display of the panel.
    ''' </summary>
    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Initialize.
        '初期化処理の内ローカライズ、ヘルプファイルの挙動があるため
        'loadイベント内で処理を行う
        setListView()

    End Sub

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Assigning only stores the reference; a list that is already built is not refreshed, so the
    ''' setting has to be given before Load.
    ''' </summary>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            m_AuthRestoreSetting = Value

        End Set
    End Property
#End Region

    ''' <summary>
    ''' Lists what the restore writes: the authentication mode, and the counts of the users and
    ''' tracks the mode keeps, as 038's page lists them.
    ''' </summary>
    Private Sub setListView()
        ' Everything listed comes from DeviceData, not from DeviceDataB01.
        Dim objAuthentication As DataObjectV67.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' The columns are added in code rather than in the designer, with fixed widths of 220 and
        ' 320 pixels.
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        ' The mode row is always present, so a None mode still shows this one row before the early
        ' return below.
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            ' Of the four counters passed in, only intEntry is displayed.
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            ' The same four counters are reused, so the track row shows intEntry as left by this
            ' call. For UserAuthAndTrack both rows are added, users first.
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub

End Class
End Namespace
