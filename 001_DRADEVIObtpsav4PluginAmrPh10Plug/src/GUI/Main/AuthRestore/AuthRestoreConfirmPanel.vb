' Confirmation page shown before the authentication restore starts. It lists what will be written,
' using the device data in the shared AuthRestoreSetting. The setting must be assigned before the
' control first loads, because the Load handler builds the list once from it. DoUserSetting and
' DoTrackSetting map the simple authentication mode to whether a user-count row appears.
' GetResourceCardTypeName maps the card type string to a localized name, and it returns an empty
' string to suppress that row. Back, cancel and next are all enabled, and next carries the
' process-start caption.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreConfirmPanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region "変数定義"

        '認証設定リストア設定クラス
        Private m_AuthRestoreSetting As AuthRestoreSetting

#End Region

#Region "プロパティ"

        '認証設定リストア設定クラス
        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return m_AuthRestoreSetting
            End Get
            Set(ByVal value As AuthRestoreSetting)
                ' Unlike the complete panel, the setter only stores the value; assigning a new
                ' setting after Load does not rebuild the list.
                m_AuthRestoreSetting = value
            End Set
        End Property
#End Region

#Region "初期処理"

        Public Sub New()
            InitializeComponent()
            initControl()
        End Sub

        ''' <summary>
        ''' Load fires on first display, so this is the only point where setListView runs;
        ''' m_AuthRestoreSetting and its Device chain must be set by then.
        ''' </summary>
        Private Sub AuthRestoreConfirmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'リストビュー初期設定
            setListView()
        End Sub

#End Region

#Region "IWizardPanel実装"

        ''' <summary>
        ''' キャンセルボタンのキャプション
        ''' </summary>
        ''' <value>キャンセルボタンのキャプション</value>
        ''' <returns>キャンセルボタンのキャプション</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CaptionCancel() As String Implements Library.IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                ' The next button starts the restore, so its caption comes from the process-start
                ' resource key.
                Return CResource.GetResource("btnProcessStart_AcsD", "", "")
            End Get
        End Property

        '----------------------------------------------------------------------
        '機能：戻るボタン使用可否
        '引数：なし
        '戻値：True：表示、False：非表示
        '機能説明：使用可否を返す
        '備考：なし
        '----------------------------------------------------------------------
        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' Back, cancel and next are all enabled here, so the user can still revise or
                ' abandon the wizard before anything is written.
                Return True
            End Get
        End Property

        '----------------------------------------------------------------------
        '機能：キャンセルボタン使用可否
        '引数：なし
        '戻値：True：表示、False：非表示
        '機能説明：なし
        '備考：なし
        '----------------------------------------------------------------------
        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        '----------------------------------------------------------------------
        '機能：次へボタン使用可否
        '引数：なし
        '戻値：True：表示、False：非表示
        '機能説明：なし
        '備考：なし
        '----------------------------------------------------------------------
        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                Return True
            End Get
        End Property

        '----------------------------------------------------------------------
        '機能：コントロールの初期化
        '引数：なし
        '戻値：なし
        '機能説明：各コントロールの初期化を行う
        '備考：なし
        '----------------------------------------------------------------------
        ''' <summary>
        ''' Lists what the restore writes: the authentication mode, the user and track counts when
        ''' users or tracks are kept, and the card type of a card-authentication device.
        ''' </summary>
        Private Sub setListView()
            ' Details view is required for the two columns added below to show as a table.
            lstRestoreData.View = View.Details
            ' Columns and items are cleared first, so a repeat call rebuilds the list instead of
            ' appending duplicates.
            lstRestoreData.Columns.Clear()
            lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_CommonItemName", "", ""), 200)
            lstRestoreData.Columns.Add(CResource.GetResource("ListColumn_CommonItemValue", "", ""), 200)
            lstRestoreData.Items.Clear()
            With m_AuthRestoreSetting.Device.DeviceData
                ' The authentication-mode row is always added, as the first row.
                addRow("ListColumn_AuthModeSetting", CWizardResource.GetAuthModeDisplayExpression(.Authentication.AuthSetting))
                ' The count row appears when either check is true. For example, UserAuth passes
                ' DoUserSetting, TrackAccount passes DoTrackSetting, and UserAuthAndTrack passes
                ' both. None and MiddleServer pass neither, so no count row is shown for them.
                If DoUserSetting(.Authentication.AuthSetting) OrElse DoTrackSetting(.Authentication.AuthSetting) Then
                    addRow("ColumnName_UserCounter", CWizardResource.GetUSerCounter(.Authentication))
                End If
                ' The card row depends only on the card type string, not on the authentication
                ' mode or EnableAuthDevice; every object in this property chain must be
                ' non-Nothing.
                Dim strCardName As String = GetResourceCardTypeName(.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType)
                If strCardName <> String.Empty Then
                    addRow("ListColumn_EnableAuthDevice", strCardName)
                End If
            End With
        End Sub

        Private Sub addRow(ByVal strNameKey As String, ByVal strValue As String)
            ' The name column is localized from the key, while the value column is shown exactly
            ' as passed.
            lstRestoreData.Items.Add(New ListViewItem(New String() {CResource.GetResource(strNameKey, "", ""), strValue}))
        End Sub

        Private Sub initControl()
            '文字列表示コントロールスタイル設定
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        '----------------------------------------------------------------------
        '機能：次へボタン押下時の内部処理を行う
        '引数：なし
        '戻値：なし
        '機能説明：なし
        '備考：なし
        '----------------------------------------------------------------------
        Public Event OnNextEvent As Library.IWizardPanel.OnNextEventEventHandler Implements Library.IWizardPanel.OnNextEvent

        ''' <summary>
        '''  ユーザー設定のチェック
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoUserSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
            ' Returns True only for UserAuth and UserAuthAndTrack; every other listed mode returns
            ' False.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    '' ユーザー認証="なし"
                    Return (False)

                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    '' ユーザー認証="IDカード認証のみ"
                    Return (False)
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    '' ユーザー認証="IDカード認証+パスワード認証”
                    Return (False)

                Case CAuthSetting.EAuthModeSimple.UserAuth
                    '' ユーザー認証="ユーザー情報による認証"
                    Return (True)
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    '' ユーザー認証='ユーザー情報による認証+パスワード認証"
                    Return (True)

                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    '' ユーザー認証="機能ユーザー複合認証"
                    Return (False)

                ' Case Else also covers any enum value not named above, which then counts as no
                ' user setting.
                Case Else
                    '' 上記以外
                    Return (False)

            End Select
        End Function

        ''' <summary>
        '''  追跡するかどうかのチェック
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DoTrackSetting(ByVal objAuthSetting As CAuthSetting) As Boolean
            ' Returns True only for TrackAccount, TrackPasswordOnly and UserAuthAndTrack;
            ' UserAuthAndTrack is the one mode for which both this and DoUserSetting return True.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    '' ユーザー認証="なし"
                    Return (False)

                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    '' ユーザー認証="IDカード認証のみ"
                    Return (True)
                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    '' ユーザー認証="IDカード認証+パスワード認証”
                    Return (True)

                Case CAuthSetting.EAuthModeSimple.UserAuth
                    '' ユーザー認証="ユーザー情報による認証"
                    Return (False)
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    '' ユーザー認証="ユーザー情報によるパスワード認証"
                    Return (True)

                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    '' ユーザー認証="機能ユーザー複合認証"
                    Return (False)
                Case Else
                    '' 上記以外
                    Return (False)

            End Select
        End Function

        '----------------------------------------------------------------------
        '機能：認証の設定がないのか返す
        '引数(in) objAuthSetting：認証設定
        '戻値：True：なしである、False：なしではない
        '機能説明：認証設定がないのか返す
        '備考：なし
        '----------------------------------------------------------------------
        Private Function IsAuthSettingNone(ByVal objAuthSetting As CAuthSetting) As Boolean
            ' The modes are compared by their enum names, not by their numeric values; identical
            ' names give True.
            If objAuthSetting.SimpleAuthenticateMode.ToString.Equals(CAuthSetting.EAuthModeSimple.None.ToString) = True Then
                Return True
            End If
            Return False
        End Function

        '----------------------------------------------------------------------
        '機能：カード種別のリソースを取得
        '引数(in) sCardType カード種別
        '戻値：カード種別のリソース
        '機能説明：カード種別からカード種別のリソースを取得
        '備考：なし
        '----------------------------------------------------------------------
        Private Function GetResourceCardTypeName(ByVal sCardType As String) As String
            'カードの有無
            Dim sCardName As String = String.Empty
            ' Matching is exact and case-sensitive under the default Option Compare Binary, so a
            ' value such as "felica", or Nothing, matches no case and leaves the empty string.
            Select Case sCardType
                Case "Felica"
                    'カードタイプ Felica
                    sCardName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult1", "", "")
                Case "Mifare"
                    'カードタイプ Mifare
                    sCardName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult2", "", "")
                Case "Hid"
                    'カードタイプ Hid
                    sCardName = CResource.GetResource("DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.User.FEdit.tbFuncLimit.tabICAuth.lblICTypeResult3", "", "")

            End Select
            ' An empty result is the signal setListView uses to skip the card row.
            Return sCardName
        End Function

#End Region

    End Class
End Namespace
