' Shows the confirmation page of the authentication restore wizard, listing what will be written
' before the restore starts. When the control loads, setListView reads the device in the shared
' AuthRestoreSetting. It fills a two-column list with the authentication mode and, depending on
' that mode, the number of registered users and tracks. DoUserSetting and DoTrackSetting decide
' which counts appear, and IsAuthSettingNone stops the list after the mode row. The setting must
' be assigned before the Load event fires, because the setter does not refresh the list. Back,
' Cancel and Next are all enabled, with Next captioned as the start of the restore.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports System.Windows.Forms.ListView

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region " Windows フォーム デザイナーで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーに必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        initControl()
    End Sub

#End Region

    Private m_AuthRestoreSetting As AuthRestoreSetting

#Region "ロード処理"
    ''' <summary>
    ''' The list is built once, when the control first loads. A setting assigned after this is not
    ''' reflected in it.
    ''' </summary>
    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        setListView()

    End Sub
#End Region

    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            ' This only stores the reference. Unlike the complete panel, it updates no control.
            m_AuthRestoreSetting = Value
        End Set
    End Property

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            '確認パネルは「復旧開始」ボタン
            Return Library.CResource.GetResource("btnProcessStart_AcsD", "", "")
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

    Private Sub initControl()
        Library.CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

#Region "  外部通知イベントの定義  "

    '外部通知の OnNext イベント
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

#End Region

    ''' <summary>
    ''' ユーザー設定されている場合のチェック（デバイスからのバックアップファイルを処理する場合のみ使用）
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' True only for UserAuth and UserAuthAndTrack. None, TrackAccount, TrackPasswordOnly,
        ' MiddleServer and any unlisted mode give False.
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False            'CX630
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return False            'BH22x
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return False            'BH22x
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return True            'CX630
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True            'BH22x
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False            '2014年秋冬
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' True only for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is the
    ''' only mode for which both this and DoUserSetting return True. MiddleServer and None are False in both.
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return False    'CX630
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return True     'BH22x
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return True    'BH22x
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return False     'CX630
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return True    'BH22x
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                Return False    '2014年秋冬
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The mode is compared by its name text rather than by value, so the result is True only when
    ''' that text matches None.
    ''' </summary>
    Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Exactly the three strings Felica, Mifare and Hid are mapped to their resource text. Any
    ''' other value, including Nothing, returns String.Empty.
    ''' </summary>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        Dim sResoPath As String = String.Empty

        Select Case sCardType
            Case "Felica"
                sResoPath = Library.CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")

            Case "Mifare"
                sResoPath = Library.CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                sResoPath = Library.CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select

        Return sResoPath
    End Function

    ''' <summary>
    ''' Lists what the restore writes: the auth mode, and the user and track counts where the
    ''' mode has users or tracks.
    ''' </summary>
    Private Sub setListView()
        ' This throws if AuthRestoreSetting, its Device or the device data is Nothing when the
        ' panel loads.
        Dim objAuthentication As DataObjectV40.Device.CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        ' Both DataCount calls share these variables. Only intEntry is shown, so the track row
        ' reflects the values left by the second call.
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' Columns are added, not replaced, so running this method a second time would duplicate
        ' both the columns and the rows.
        Me.lstRestoreData.Columns.Add(Library.CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(Library.CResource.GetResource("ListColumn_Value", "", ""), 320)
        ' The mode row always comes first, whatever the mode.
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {Library.CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
        ' With mode None the list ends here with the mode row only. UserAuthAndTrack gives three
        ' rows: mode, users and tracks. TrackAccount gives mode and tracks, and UserAuth gives
        ' mode and users. MiddleServer gives the mode row alone, because both checks return False
        ' for it.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            ' The user count shown is intEntry from DataCount. The max, empty and error counts are
            ' not listed.
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {Library.CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {Library.CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub

End Class
End Namespace
