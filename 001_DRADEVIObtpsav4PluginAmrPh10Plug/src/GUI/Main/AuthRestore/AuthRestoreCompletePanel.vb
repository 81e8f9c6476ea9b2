' Final page of the authentication-restore wizard, which reports the restore outcome held in a
' shared AuthRestoreSetting. Assigning the AuthRestoreSetting property runs dataSetToBtn at once,
' so the page is configured from that setting rather than from its own Load event. dataSetToBtn
' uses the management mode, success flag and error fields to decide whether the log button shows
' and whether the failure text replaces the result label. In one case it also opens an error
' message box while the property is being set. Back and cancel are disabled, so next is the only
' way out of this page.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreCompletePanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region "変数定義"

        '認証設定リストア設定クラス
        Private m_AuthRestoreSetting As AuthRestoreSetting

        '認証設定リストア中にOpenApiがログファイルサイズ上限を超えた際のエラー情報
        Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

#End Region

#Region "プロパティ"

        '認証設定リストア設定クラス
        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return m_AuthRestoreSetting
            End Get
            Set(ByVal value As AuthRestoreSetting)
                ' The field is stored before syncing because dataSetToBtn reads it through the
                ' field; the value must not be Nothing and must have ManagementInfo set, since
                ' dataSetToBtn dereferences both.
                m_AuthRestoreSetting = value
                'データとボタンを同期
                dataSetToBtn()
            End Set
        End Property

#End Region

#Region "初期処理"

        Public Sub New()
            InitializeComponent()
            ' initControl runs after InitializeComponent so the style pass reaches controls that
            ' already exist, including ToolTip1.
            initControl()
        End Sub

        '----------------------------------------------------------------------
        '機能：データとボタンを同期
        '引数：なし
        '戻値：なし
        '機能説明：データとボタンを同期
        '備考：なし
        '----------------------------------------------------------------------
        Private Sub dataSetToBtn()
            ' Local-file management hides the log button whatever the outcome; the failure label
            ' below is still applied.
            If Me.m_AuthRestoreSetting.ManagementInfo.IsLocalFileManagement = True Then
                'ローカルファイルからの場合はログボタンは表示しない
                btnLog_Acs.Visible = False
            Else
                If Me.m_AuthRestoreSetting.EndWithSuccess = False Then
                    ' LastErrorInfo values 57 through 61 hide the button and any other value shows
                    ' it, e.g. 56 or 62 leave it visible.
                    Select Case Me.m_AuthRestoreSetting.LastErrorInfo
                        Case 57, 58, 59, 60, 61
                            '機器登録されていない、認証機能がない場合はログボタンは表示しない
                            btnLog_Acs.Visible = False
                        Case Else
                            btnLog_Acs.Visible = True
                    End Select
                    ' This check runs after the Select, so it can override it: LastErrorInfo 58
                    ' together with OpenApiErrorInfo equal to OverInspectLogLimit ends with the
                    ' button visible. The message box is modal, so the property setter does not
                    ' return until it is closed.
                    If Me.m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        'OpenApiがログファイルサイズ上限を超えた際のメッセージを表示する
                        Dim op As Library.CMessageBox
                        op = New Library.CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                        op.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        btnLog_Acs.Visible = True
                    End If
                Else
                    ' A successful restore on the non-local path needs no log access.
                    btnLog_Acs.Visible = False
                End If
            End If

            '認証設定リストアが正常終了で無かった場合はリストア中に失敗した旨を表示する
            If Me.m_AuthRestoreSetting.EndWithSuccess = False Then
                lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
            End If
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
                ' The next button is relabelled with the completion caption, because this is the
                ' last page.
                Return CResource.GetResource("btnComplete_AcsD", "", "")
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
                ' With back disabled, the user cannot return to the earlier pages after the
                ' restore has run.
                Return False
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
                Return False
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
                ' Next is always enabled, so this page can always be closed through it.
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
#End Region

#Region "ボタンクリック処理"

        ''' <summary>
        ''' ログボタンクリック処理
        ''' </summary>
        ''' <param name="sender">イベントの発生元のオブジェクト</param>
        ''' <param name="e">イベントデータを含む EventArgs オブジェクト</param>
        ''' <remarks></remarks>
        Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
            ' The existence check means a click does nothing when no log file was written, instead
            ' of failing inside Process.Start.
            If System.IO.File.Exists(Me.m_AuthRestoreSetting.LogFilename) = True Then
                Process.Start(m_AuthRestoreSetting.LogFilename)
            End If
        End Sub

#End Region

    End Class
End Namespace
