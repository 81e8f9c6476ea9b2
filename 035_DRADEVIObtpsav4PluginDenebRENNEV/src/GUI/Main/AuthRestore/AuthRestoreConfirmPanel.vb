' Shows the confirmation step of the auth-restore wizard. When the panel loads it fills a
' two-column list with the authentication mode from the device data in AuthRestoreSetting, plus
' the user and track counts when the mode carries them. The host must assign AuthRestoreSetting
' before the panel loads, because both the list and the Next check read it. Through IWizardPanel
' the panel gives the host wizard its button captions and tells it which buttons are enabled. Next
' is refused when IsDeviceVendorKM is set and the track type is anything but "None".
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI.Main.AuthRestore
    Partial Public Class AuthRestoreConfirmPanel
        Implements IWizardPanel

        ''' <summary>
        ''' Only the AuthRestoreSetting property assigns this field, so it stays Nothing until the
        ''' host sets it; setListView and chkVendorKM both read it.
        ''' </summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting

        ''' <summary>
        ''' Styling runs after InitializeComponent so that the designer-created controls and
        ''' ToolTip1 already exist when CFormUtility walks them.
        ''' </summary>
        Public Sub New()
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            Call initControl()

        End Sub

        ''' <summary>
        ''' The list is built at Load rather than in the constructor, so the host can set
        ''' AuthRestoreSetting between creating the panel and showing it.
        ''' </summary>
        Private Sub AuthRestoreConfirmPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Call setListView()
        End Sub

#Region "プロパティ"
        'SDK設定情報
        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return m_AuthRestoreSetting
            End Get
            Set(ByVal value As AuthRestoreSetting)
                m_AuthRestoreSetting = value
            End Set
        End Property

#End Region

#Region "IWizardPanel メンバ"

        '基本ボタンキャプション(キャンセル)
        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        '基本ボタンキャプション(次へ)
        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                ' Next is labelled with the btnProcessStart_AcsD resource text rather than an
                ' ordinary next caption.
                Return CResource.GetResource("btnProcessStart_AcsD", "", "")
            End Get
        End Property

        '戻るボタン使用可否?
        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                Return True
            End Get
        End Property

        'キャンセルボタン使用可否?
        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        '次へボタン使用可否?
        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                ' The wizard gets a fresh value on each read, so this follows the setting's
                ' current track mode; the rule itself is in chkVendorKM.
                Return chkVendorKM()
            End Get
        End Property

        Private Sub initControl()
            CFormUtility.SetControlStyle(Me, Me.ToolTip1)
        End Sub

        '次へボタン押下時のイベント
        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

        ''' <summary>
        ''' True only for UserAuth and UserAuthAndTrack. MiddleServer and any mode not
        ''' listed return False, so new enum values are excluded until added here.
        ''' </summary>
        Public Function DoUserSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is therefore
        ''' the only mode for which both this and DoUserSetting return True. UserAuth gets user data but
        ''' no track data.
        ''' </summary>
        Public Function DoTrackSetting(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return False
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Lists what is restored: the auth mode, and the number of users and tracks when the mode
        ''' holds them.
        ''' </summary>
        Private Sub setListView()
            ' Every row comes from this one Authentication object: the mode row, the early return
            ' and both count checks all read its AuthSetting.
            Dim objAuthentication As DataObjectV71.Device.CAuthentication = m_AuthRestoreSetting.Device.DeviceData.Authentication
            ' Only intEntry is shown. DataCount fills the other three, which are then ignored, and
            ' the same four locals are reused for the track count.
            Dim intMax, intEntry, intEmpty, intError As Integer

            ' The widths 220 and 320 are in pixels. Each row added below is a two-element array,
            ' name then value, matching these two columns.
            lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
            lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
            ' The label comes from SimpleAuthenticateMode_MideVan, while the early return and the
            ' count checks below use SimpleAuthenticateMode.
            lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), GetAuthModeDisplayExpression_MideVan(objAuthentication.AuthSetting)}))
            ' When the mode is None, the list holds only the mode row and no counts are computed.
            If IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
            If DoUserSetting(objAuthentication.AuthSetting) Then
                ' Example: for UserAuthAndTrack both blocks run and the list has three rows (mode,
                ' user count, track count); for TrackAccount only the track row follows the mode
                ' row.
                Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
                lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
            End If
            If DoTrackSetting(objAuthentication.AuthSetting) Then
                Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
                ' intEntry here holds the value written by the CTrack call, not the earlier user
                ' count.
                lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
            End If
        End Sub

        Private Function IsAuthSettingNone(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Compares the enum names as text, so the result is True exactly when the mode's name
            ' is "None".
            If objAuthSetting.SimpleAuthenticateMode.ToString().Equals(DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None.ToString()) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Maps "Felica", "Mifare" and "Hid" to their IC type labels. The match is case-sensitive,
        ''' and any other value yields String.Empty.
        ''' </summary>
        Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
            Dim str As String = String.Empty
            Select Case sCardType
                Case "Felica"
                    str = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
                Case "Mifare"
                    str = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
                Case "Hid"
                    str = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
            End Select
            Return str
        End Function

        Private Function chkVendorKM() As Boolean
            ' TrackType is compared as a string, case-sensitively. Example: with IsDeviceVendorKM
            ' True and TrackType "None" this returns True; with any other track type it returns
            ' False and Next is disabled. When IsDeviceVendorKM is False, AndAlso skips the track
            ' check and the result is True.
            If m_AuthRestoreSetting.IsDeviceVendorKM AndAlso Not m_AuthRestoreSetting.Device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("None") Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Several detailed modes share one label. Device, server and external-server modes without track
        ''' show as user auth, and their AndTrack forms (and TrackAndServer) show as user auth with track.
        ''' </summary>
        Private Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As String

            ' Each label is looked up in the resources on every call, so it follows the current
            ' resource set.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                '2016/05/20 DEBUG_4.Xスタンダードからの読み返し↓
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    '2016/05/20 DEBUG_4.Xスタンダードからの読み返し↑
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                '2016/05/20 DEBUG_4.Xスタンダードからの読み返し↓
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer, _
                DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    '2016/05/20 DEBUG_4.Xスタンダードからの読み返し↑
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' スタンダードの場合、ラベル「管理者ユーザーによる強制認証」は追加しない
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    ' Returns an empty string rather than a label, so callers get no text for
                    ' the middle-server mode.
                    Return ""
                ' Modes not listed above get the same empty result as MiddleServer, which leaves
                ' the value column of the mode row blank.
                Case Else
                    Return ""
            End Select
        End Function

#End Region
    End Class

End Namespace
