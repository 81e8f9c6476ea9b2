' Shows the confirmation page of the authentication restore wizard, listing what the restore will
' write. The wizard assigns AuthRestoreSetting, and the list is built on Load from the device's
' authentication data, so the setting must be in place before the panel loads. The simple auth
' mode decides which rows appear. DoUserSetting and DoTrackSetting map each mode to whether a user
' count or a track count applies. Back and Cancel stay enabled on this page.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication

Namespace GUI.Main.AuthRestore

Public Class AuthRestoreConfirmPanel
    Implements IWizardPanel

#Region "プロパティ定義"
    ''' <summary>
    ''' Stored as given. Unlike on the result page, assigning it does not refresh anything, because
    ''' the list is built only in the Load handler.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting
#End Region


#Region "イベント"
    Public Event OnNextEvent(ByVal Sender As System.Object, ByVal e As System.EventArgs) Implements IWizardPanel.OnNextEvent
#End Region


#Region "コンストラクタ（共通）"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Call InitializeComponent()
        Call initControl()
    End Sub


    Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the list once at load time and reads m_AuthRestoreSetting, which must already be
        ' assigned or the first dereference throws.
        Call Me.setListView()
    End Sub
#End Region


#Region "AuthSetting"
    ''' <summary>
    ''' 認証設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return Me.m_AuthRestoreSetting
        End Get
        Set(value As AuthRestoreSetting)
            Me.m_AuthRestoreSetting = value
        End Set
    End Property

#End Region


#Region "画面イベント"
    ''' <summary>
    ''' 「キャンセル」ボタンに表示するテキスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return String.Empty
        End Get
    End Property

    '次の画面に移るためのプロパティ
    ''' <summary>
    ''' 「次へ」または「完了」ボタンに表示するテキスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            ' Next is labelled with the process-start resource instead of the completion caption
            ' used on the result page.
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    ''' <summary>
    ''' 「戻る」ボタンを有効にするかのプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 「キャンセル」ボタンを有効にするかのプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 「次へ」または「完了」ボタンを有効にするかどうかのプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property

#End Region


#Region "コントロールイベント"
    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <remarks>コントロールのスタイル設定を実装</remarks>
    Private Sub initControl()
        Call CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub
#End Region

#Region "認証を使用する設定値の場合TRUEを返すその他はFALSEを返す"
    ''' <summary>
    ''' True only for UserAuth and UserAuthAndTrack. Every other listed mode and any unlisted value
    ''' give False, so only these two modes add a user-count row.
    ''' </summary>
    Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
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
#End Region

#Region "トラック機能制限を行う設定値の場合TRUEを返すその他はFALSEを返す"
    ''' <summary>
    ''' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack. UserAuthAndTrack is the only
    ''' mode for which both this and DoUserSetting return True, so it gives both count rows.
    ''' </summary>
    Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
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
#End Region

#Region "認証なし設定かどうか"
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns>Boolean </returns>
    ''' <remarks>False 認証あり</remarks>
    Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
        ' Compares the enum member names as strings instead of the values; only NONE makes
        ' setListView stop after the auth mode row.
        If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.NONE.ToString) Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region "リストア内容"
    ''' <summary>
    ''' Lists what the restore writes: the auth mode, and the count of users and of tracks where
    ''' the mode uses them.
    ''' </summary>
    Private Sub setListView()
        ' The authentication data comes through Device.DeviceData, so a missing setting or device
        ' throws here before any column exists.
        Dim objAuthentication As CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
        Dim intMax, intEntry, intEmpty, intError As Integer

        ' Columns are added on every call, and the panel calls this only from Load; the widths are
        ' 220 and 320 pixels.
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
        Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
        Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
        ' With no authentication there is nothing to count, so the list holds only the mode row.
        ' For example, TrackPasswordOnly passes this check, fails DoUserSetting and passes
        ' DoTrackSetting, which gives two rows: the mode and the track count.
        If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
        If Me.DoUserSetting(objAuthentication.AuthSetting) Then
            ' Only intEntry, as left by DataCount, is displayed. The same four variables are
            ' reused by the track call below, so this call's values are not kept.
            Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
        End If
        If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
            ' For UserAuthAndTrack this runs after the user count and overwrites the shared
            ' counters before its own row is added.
            Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
            Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
        End If
    End Sub
#End Region


    ''' <summary>
    ''' 認証の名称を取得する
    ''' </summary>
    ''' <param name="sCardType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
        Dim sCardTypeName As String = String.Empty

        ' Maps Felica, Mifare and Hid to their IC type label resources; any other value, including
        ' Nothing, leaves the empty default and returns it.
        Select Case sCardType
            Case "Felica"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
            Case "Mifare"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
            Case "Hid"
                sCardTypeName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")
        End Select
        Return sCardTypeName
    End Function

End Class
End Namespace
