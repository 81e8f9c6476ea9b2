' Confirmation page of the restore wizard that lists what the restore will write before it starts.
' On Load, setListView reads the device's authentication data from the assigned
' AuthRestoreSetting. It shows the auth mode, then user and track counts, but only when
' DoUserSetting or DoTrackSetting say the mode uses them. The setting must be assigned after
' construction and before the control loads. Back, Cancel and Next are all enabled, and Next is
' captioned as starting the process.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.CardLibStorage
Imports System.Runtime

Namespace GUI.Main.AuthRestore
Partial Public Class AuthRestoreConfirmPanel
	Inherits System.Windows.Forms.UserControl
	Implements IWizardPanel

    ''' <summary>リストア設定</summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting

	Public Sub New()
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		Me.initControl()
	End Sub

	''' <summary>
	''' The list is built on Load rather than in the constructor because the setting is only
	''' assigned after construction.
	''' </summary>
	Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		' リストビューのセットアップ
		Call setListView()
	End Sub

    ''' <summary>バックアップを行ったデータ元情報のプロパティ</summary>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            m_AuthRestoreSetting = value
        End Set
    End Property

#Region " IWizardPanel実装 "
	''' <summary>
	''' Cancelボタン用キャプション（空文字）
	''' </summary>
	Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
		Get
			Return ""
        End Get
	End Property

    ''' <summary>
    ''' Nextボタン用キャプション
    ''' </summary>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

	''' <summary>
	''' Backボタン制御用
	''' </summary>
	Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Cancelボタン制御用
	''' </summary>
	Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Nextボタン制御用
	''' </summary>
	Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' コントロールの初期化を行う
	''' </summary>
	Private Sub initControl()
		CFormUtility.SetControlStyle(Me, ToolTip1)
	End Sub

	''' <summary>
	''' Next処理
	''' </summary>
	Public Event OnNextEvent(ByVal sendObj As IWizardPanel) Implements IWizardPanel.OnNextEvent

#End Region

	''' <summary>認証方法種類からユーザー設定の有無を返す</summary>
	''' <param name="objAuthSetting">認証設定オブジェクト</param>
	Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
		' Only UserAuth and UserAuthAndTrack return True; any mode not listed, including future
		' values, falls to False.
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

	''' <summary>認証方法種類からICカードの設定の有無を返す</summary>
	''' <param name="objAuthSetting">認証設定オブジェクト</param>
	Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
		' TrackAccount, TrackPasswordOnly and UserAuthAndTrack return True. UserAuthAndTrack is
		' the one mode for which both this and DoUserSetting are True.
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
	''' 認証無し設定かどうか
	''' </summary>
	''' <param name="objAuthSetting">認証設定オブジェクト</param>
	''' <returns>チェック結果</returns>
	Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean

		' Compares enum names as strings, so it is True only when the mode's name is None.
		If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) Then
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' リソースの読み込みを行う
	''' </summary>
	''' <param name="sCardType">カードタイプ</param>
	''' <returns>アプリケーションの見出し</returns>
	Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
		Dim name As String = String.Empty


		' Matching is on exact card type strings; any other value, or Nothing, leaves the result
		' as the empty string.
		Select Case sCardType
			Case "Felica"
				name = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")

			Case "Mifare"
				name = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")

			Case "Hid"
				name = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")

		End Select

		Return name

	End Function

#Region "リストア内容"
	''' <summary>
	''' Lists what the restore writes: the auth mode, and the count of users and of tracks where
	''' the mode uses them.
	''' </summary>
	Private Sub setListView()
		' Fails if the setting, its device or its device data was not assigned before Load.
		Dim objAuthentication As CAuthentication = Me.m_AuthRestoreSetting.Device.DeviceData.Authentication
		' The same counters serve both the user and the track count; only intEntry is displayed.
		Dim intMax, intEntry, intEmpty, intError As Integer

		' Columns are added to the existing list, so the layout assumes setListView runs once per
		' control.
		Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_ItemName", "", ""), 220)
		Me.lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_Value", "", ""), 320)
		' The mode row is always first, even when the mode is None.
		Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("ListColumn_AuthModeSetting", "", ""), CWizardResource.GetAuthModeDisplayExpression(objAuthentication.AuthSetting)}))
		' With no authentication, the list stops at the single mode row.
		If Me.IsAuthSettingNone(objAuthentication.AuthSetting) Then Return
		' Example: UserAuthAndTrack gives three rows (mode, users, tracks); TrackAccount gives two
		' (mode, tracks); UserAuth gives two (mode, users).
		If Me.DoUserSetting(objAuthentication.AuthSetting) Then
			Utility.CUser.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
			Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.UserCount", "", ""), intEntry.ToString()}))
		End If
		If Me.DoTrackSetting(objAuthentication.AuthSetting) Then
			Utility.CTrack.DataCount(objAuthentication, intMax, intEntry, intEmpty, intError)
			Me.lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource("GUI.Main.AuthRestore.TrackCount", "", ""), intEntry.ToString()}))
		End If
	End Sub
#End Region

End Class
End Namespace
