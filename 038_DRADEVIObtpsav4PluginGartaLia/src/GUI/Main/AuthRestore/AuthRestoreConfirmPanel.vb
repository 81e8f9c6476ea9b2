' Confirms what an authentication restore will write before it starts. On Load, setListView fills
' a two-column list from AuthRestoreSetting.Device's authentication data. The first row always
' shows the auth mode. A user count row and a track count row are added only when the simple auth
' mode calls for them. DoUserSetting, DoTrackSetting and IsAuthSettingNone hold that mode table.
' The setting must be assigned before the control loads. Back, Cancel and Next are all enabled,
' and Next carries the process-start caption.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Management
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports System.Security.Cryptography.X509Certificates

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreConfirmPanel
    Inherits UserControl
    Implements IWizardPanel

    
    ''' <summary>
    ''' The setter only stores the value. The list is built once at Load, so a later assignment does
    ''' not refresh it.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting

#Region "プロパティ定義"

#End Region

#Region "初期化処理"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        '画面項目の初期化
        initControl()

    End Sub

    ''' <summary>
    ''' The list is built from whatever setting is assigned when Load fires. Columns are added here
    ''' rather than in the designer.
    ''' </summary>
    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ListView作成
        setListView()

    End Sub

#End Region

#Region "プロパティ"
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            m_AuthRestoreSetting = value

        End Set
    End Property


    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property
#End Region

#Region "メソッド"
    Private Sub initControl()
        CFormUtility.SetControlStyle(Me, ToolTip1)


    End Sub

#End Region

#Region "イベント"
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
#End Region


    ''' <summary>
    ''' ユーザー認証設定の表示をおこなうかどうか判断
    ''' ⅰｆｘの認証仕様から判断する
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定情報クラス</param>
    ''' <returns>判定フラグ</returns>
    ''' <remarks></remarks>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' Only UserAuth and UserAuthAndTrack return True. Every other mode, including any value
        ' not listed, returns False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.NONE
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
    ''' カード情報（Card情報）の表示をおこなうかどうか判断
    ''' ⅰｆｘの認証仕様から判断する
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定情報クラス</param>
    ''' <returns>判定フラグ</returns>
    ''' <remarks></remarks>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' TrackAccount, TrackPasswordOnly and UserAuthAndTrack return True. UserAuthAndTrack is
        ' the one mode for which both this function and DoUserSetting are True, so both count rows
        ' appear.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.NONE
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

    ''' <summary>
    ''' 認証の設定状態から"無し"かどうかを判断する
    ''' </summary>
    ''' <param name="objAuthSetting">認証設定情報クラス</param>
    ''' <returns>判定フラグ</returns>
    ''' <remarks></remarks>
    Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' Compares the enum names as text. Only the NONE mode yields True.
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.NONE.ToString) Then
            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' カード種類名から表示用の認証カード種類名を取得する
    ''' </summary>
    ''' <param name="sCardType">カード種類名</param>
    ''' <returns>認証カードの種類名</returns>
    ''' <remarks></remarks>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        ' Any card type name other than the three listed returns an empty string.
        Dim strAuthCardType As String = String.Empty

        Select Case sCardType
            Case "Felica"
                strAuthCardType = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                strAuthCardType = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                strAuthCardType = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select

        Return strAuthCardType
    End Function




    ''' <summary>
    ''' Lists what the restore writes: the auth mode, and the count of users and of tracks where
    ''' the mode uses them.
    ''' </summary>
    Private Sub setListView()
        ' Throws if the setting or its Device is missing, which is why the setting must be
        ' assigned before Load.
        Dim objAuthentication As CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        ' The user and track calls reuse these counters, and only intEntry is displayed after each
        ' call. Each row is therefore built right after its own DataCount call, before the next
        ' call runs.
        Dim intMax, intEntry, intEmpty, intError As Integer

        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
        ' Examples of row counts: NONE gives one row, the mode only. TrackAccount gives two rows,
        ' mode and tracks. UserAuthAndTrack gives three rows, mode, users and tracks.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub

End Class
End Namespace
