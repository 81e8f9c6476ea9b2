' Shows the last page of the authentication restore wizard, which reports how the restore ended.
' Assigning AuthRestoreSetting stores the shared setting and at once decides whether the log
' button is shown and whether the result label gets the write-error text. The page's content
' therefore depends on the setter having run. The wizard buttons allow only completion, and the
' log button opens the log file named in the setting.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence

Namespace GUI.Main.AuthRestore

Public Class AuthRestoreCompletePanel
    Implements IWizardPanel

#Region "定数定義 "
    ''' <summary>
    ''' Compared with OpenApiErrorInfo on a failed run; when they are equal, the log-limit error box
    ''' is shown and the log button is forced visible.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
#End Region


#Region "プロパティ定義"
    ''' <summary>
    ''' Filled only through the AuthRestoreSetting property; the log button handler reads it too, so
    ''' it must be assigned before that button is clicked.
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
        ' Runs after InitializeComponent so that the styling call sees the designer-created
        ' controls and ToolTip1.
        Call initControl()
    End Sub


#End Region


#Region "AuthSetting"
    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return Me.m_AuthRestoreSetting
        End Get
        Set(value As AuthRestoreSetting)
            Me.m_AuthRestoreSetting = value
            ' The button and label are refreshed on every assignment, and a Nothing value makes
            ' dataSetToBtn throw when it reads ManagementInfo.
            Call Me.dataSetToBtn()
        End Set
    End Property

    ''' <summary>
    ''' Local file management always hides the log button and a successful run hides it. A failed
    ''' run shows it unless the error is one of the listed conflicts. The log-limit check comes
    ''' after the Select, so it overrides a hidden result. For example, a failed run with
    ''' CONFLICT_AUTHSERVER and OpenApiErrorInfo equal to GeneralOverInspectLogLimit is hidden
    ''' first, then shows the error box and ends visible.
    ''' </summary>
    Private Sub dataSetToBtn()
        Dim msg As CMessageBox

        With Me.m_AuthRestoreSetting.ManagementInfo
            'ローカルファイル管理の場合はログ表示ボタンを押下できない
            If .IsLocalFileManagement Then
                Me.btnLog_Acs.Visible = False
            Else
                '失敗していた場合
                If Me.m_AuthRestoreSetting.EndWithSuccess = False Then
                    ' For the listed error codes the button stays hidden. Any other failure code
                    ' shows it. (SdkLib V34 names none of the log errors: these are the five codes
                    ' the sibling plug-ins hide the button for, 57 to 61.)
                    Select Case Me.m_AuthRestoreSetting.LastErrorInfo
                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA, _
                            CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER, _
                            CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                            CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                            CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA

                            Me.btnLog_Acs.Visible = False
                        Case Else
                            Me.btnLog_Acs.Visible = True
                    End Select
                    ' Reached only on a failed run without local file management; the message box
                    ' opens while the property setter runs.
                    If Me.m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        '取得ログ件数制限のエラーが発生
                        msg = New CMessageBox(Me.m_AuthRestoreSetting.MessageBoxTitle)
                        msg.ShowErrorMsg("Message_OverInspectLogLimit", "")

                        Me.btnLog_Acs.Visible = True
                    End If
                Else
                    Me.btnLog_Acs.Visible = False
                End If
            End If
            '失敗時のメッセージの設定
            If Me.m_AuthRestoreSetting.EndWithSuccess = False Then
                '書込みに失敗
                Me.lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
            End If
        End With
    End Sub
#End Region


#Region "画面がイベント"
    ''' <summary>
    ''' 「キャンセル」ボタンに表示するテキスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            ' With an empty caption, Cancel and Back disabled and Next enabled, completion is the
            ' only way out of this page.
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
            Return CResource.GetResource("btnComplete_AcsD", "", "")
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
            Return False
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
            Return False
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

    Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        ' A missing log file is ignored without notice; an existing one is opened through the
        ' shell with the application tied to its file type.
        If IO.File.Exists(Me.m_AuthRestoreSetting.LogFilename) Then
            System.Diagnostics.Process.Start(Me.m_AuthRestoreSetting.LogFilename)
        End If
    End Sub

#End Region

End Class
End Namespace
