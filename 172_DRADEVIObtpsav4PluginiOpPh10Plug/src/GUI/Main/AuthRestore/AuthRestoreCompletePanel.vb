' Shows the final page of the authentication restore wizard, reporting the outcome held in the
' shared AuthRestoreSetting. Assigning AuthRestoreSetting immediately runs dataSetToBtn. That
' method decides whether the log button is visible and replaces the result text on failure, so the
' setting must be assigned after construction and must not be Nothing. Only Next, captioned as
' completion, is enabled. Clicking the log button opens the setting's log file when it exists.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV40

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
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

    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            m_AuthRestoreSetting = Value
            ' The controls are refreshed on every assignment, so any message box raised by
            ' dataSetToBtn appears when the setting is assigned, not when the panel is displayed.
            dataSetToBtn()
        End Set
    End Property

    ''' <summary>
    ''' Local file management always hides the log button. Otherwise success hides it, and failure
    ''' shows it unless the error is one of the conflict codes. The log-limit check runs after the
    ''' Select and can show the button again. Example: a failed non-local run with CONFLICT_AUTHDATA
    ''' and OpenApiErrorInfo equal to OverInspectLogLimit first hides the button, then shows the
    ''' message and makes the button visible.
    ''' </summary>
    Private Sub dataSetToBtn()
        '---------------------------------------------------------------------------
        'ログ
        '---------------------------------------------------------------------------
        With m_AuthRestoreSetting.ManagementInfo
            'ログ
            If .IsLocalFileManagement = True Then
                btnLog_Acs.Visible = False
            Else
                'エラーでない場合、表示しない
                If Not m_AuthRestoreSetting.EndWithSuccess Then

                    '## 認証仕様に応じた修正 ##
                    Select Case m_AuthRestoreSetting.LastErrorInfo
                        ' A failure from card authentication job log management hides the log
                        ' button. Any other failure shows it. (SdkLib V40 names none of the log
                        ' errors: these are the five codes the sibling plug-ins hide the button for.)
                        Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA, _
                                ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER, _
                                ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                                ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                                ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                            btnLog_Acs.Visible = False
                        Case Else
                            btnLog_Acs.Visible = True
                    End Select

                    'ログ上限到達
                    If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        Dim objMsgBox As New Library.CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                        objMsgBox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        btnLog_Acs.Visible = True
                    End If
                Else
                    btnLog_Acs.Visible = False
                End If
            End If
            ' This runs for local file management as well. On success the label keeps the text it
            ' already has.
            If m_AuthRestoreSetting.EndWithSuccess = False Then
                '完了メッセージ
                lblResult_No.Text = Library.CResource.GetResource("Message_WriteError", "", "")
            End If
        End With

    End Sub

    ''' <summary>
    ''' With an empty Cancel caption and Back and Cancel both disabled, Next is the only way out of
    ''' the finished wizard.
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return Library.CResource.GetResource("btnComplete_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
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
    ''' Nothing happens when the file is missing. Otherwise the path is handed to the shell, so the
    ''' program associated with its extension opens it.
    ''' </summary>
    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        If System.IO.File.Exists(m_AuthRestoreSetting.LogFilename) Then
            System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
        End If
    End Sub

    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
End Class
End Namespace
