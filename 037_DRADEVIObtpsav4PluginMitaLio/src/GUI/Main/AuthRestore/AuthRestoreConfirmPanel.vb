' Shows the confirmation step before the restore runs, listing in lstRestoreData what will be
' written from the device's authentication data. The list is built on Load by setListView, so
' AuthRestoreSetting and its Device must be assigned before the control loads. The simple auth
' mode is always listed, and mode None stops there. For other modes, DoUserSetting and
' DoTrackSetting decide whether a user-count row and a track-count row are added, with counts
' taken from Utility.CUser.DataCount and Utility.CTrack.DataCount. The Next button is captioned as
' process start, and Back and Cancel are enabled.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "members"

    Private m_AuthRestoreSetting As AuthRestoreSetting

#End Region

#Region "Constructor"

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        '初期設定 
        initControl()

    End Sub

#End Region

#Region "イベント"

    ''' <summary>
    ''' The list is filled here rather than in the property setter, so the setting must already be
    ''' in place when the control first loads.
    ''' </summary>
    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リストビューの設定
        setListView()

    End Sub

#End Region

#Region "IWizardPanel 実装"

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            ' Unlike the complete panel, assigning the setting does not update the UI; only Load
            ' does.
            m_AuthRestoreSetting = value
        End Set
    End Property

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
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

    '初期設定
    Private Sub initControl()
        'コントロール共通設定
        CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub
#Region "IWizardPanel 実装用　ダミー"

    Public Event OnNextEvent(ByRef cancel As Boolean) Implements IWizardPanel.OnNextEvent

#End Region

#End Region

    ''' <summary>
    ''' シンプル認証時、End-User モード（ログインサービス選択）の設定復元をするのかを判定します。<br/>
    ''' </summary>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' True only for UserAuth and UserAuthAndTrack. None, MiddleServer, the track-only modes and
        ' any unlisted value give False.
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
    ''' シンプル認証時、カードリーダーエミュレーション用の設定復元をするのかを判定します。<br/>
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean

        ' True only for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is the one
        ' mode where both this and DoUserSetting return True.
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


    ''' <summary>
    ''' 認証無し設定値の場合Trueを返します
    ''' </summary>
    Private Function IsAuthSettingNone( _
                        ByVal objAuthSetting As CAuthSetting) As Boolean

        ' Compares enum names as strings, which is True exactly when the mode is None. For
        ' example, UserAuth gives "UserAuth", which does not match "None".
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) = True Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' ICカード種別名の取得を行います。
    ''' </summary>
    ''' <param name="sCardType">取得したいICカード種類[KEY]</param>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String

        ' Stays empty for any key other than the three listed. Select Case on strings compares
        ' case-sensitively here, so "felica" also returns the empty string.
        Dim ret As String = String.Empty

        Select Case sCardType
            Case "Felica"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                ret = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' Lists what the restore writes: the auth mode, and the user and track counts where the
    ''' mode has users or tracks.
    ''' </summary>
    Private Sub setListView()
        ' Requires Device, DeviceData and Authentication to be non-null; otherwise this line
        ' throws before any column is added.
        Dim objAuthentication As DataObjectV401.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        ' These receive the counts from the DataCount calls below. The same variables serve both
        ' calls, so intEntry is overwritten by the track count after the user row has been added.
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' The two column widths, 220 and 320 pixels, are added on every Load.
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        ' The mode's display text comes from a resource key built from the enum name. For example,
        ' UserAuth gives the key "AuthModeSimple_UserAuth".
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CResource.GetResource("AuthModeSimple_" & objAuthentication.AuthSetting.SimpleAuthenticateMode.ToString(), "", "")}))
        ' Mode None ends the list after the mode row, with no count rows.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        ' For UserAuthAndTrack both this block and the track block run, giving three rows in all.
        ' TrackAccount skips this block and gets only the track row.
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            ' Only the entry count is shown; the max, empty and error counts are discarded.
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub

End Class
End Namespace
