' Final page of the authentication restore wizard: it shows the outcome held in an
' AuthRestoreSetting and lets the user open the log file. Assigning AuthRestoreSetting runs
' dataSetToBtn, which decides whether the log button is shown, may raise an error message box and
' sets the failure text. The wizard properties mark the page as the end: Next is enabled and
' labelled as completion, while Back and Cancel are disabled.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Main.AuthRestore
  Public Class AuthRestoreCompletePanel
    Inherits System.Windows.Forms.UserControl
    Implements DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main.IWizardPanel

    ''' <summary>
    ''' Set only through AuthRestoreSetting. btnLog_Acs_Click reads it, so a click before assignment
    ''' throws NullReferenceException.
    ''' </summary>
    Private m_AuthRestoreSetting As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main.AuthRestoreSetting

#Region "定数・変数"
    ''' <summary>
    ''' Compared with OpenApiErrorInfo to detect the inspect-log limit error.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
#End Region



#Region "コンストラクタ・デストラクタ"
    Public Sub New()
      MyBase.New()

      ' この呼び出しを、デザイナで必要です。
      InitializeComponent()

      ' Runs after InitializeComponent, because SetControlStyle works on the controls and ToolTip1
      ' it creates.
      initControl()


    End Sub

#End Region

#Region "プロパティ"
    Public Property AuthRestoreSetting() As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main.AuthRestoreSetting
      Get
        Return m_AuthRestoreSetting
      End Get
      Set(ByVal Value As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main.AuthRestoreSetting)
        m_AuthRestoreSetting = Value
        ' Every assignment re-evaluates the controls, so assigning Nothing throws inside
        ' dataSetToBtn.
        dataSetToBtn()
      End Set
    End Property

#End Region

#Region "共通処理"
    ''' <summary>
    ''' Visibleプロパティ設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dataSetToBtn()
      Dim msgBox As CMessageBox
      With m_AuthRestoreSetting.ManagementInfo
        ' Local file management always hides the log button, whatever the result. On failure the
        ' button is hidden for the five auth panel errors below and shown for any other error;
        ' success hides it.
        If .IsLocalFileManagement Then
          btnLog_Acs.Visible = False
        ElseIf m_AuthRestoreSetting.EndWithSuccess = False Then

          Select Case m_AuthRestoreSetting.LastErrorInfo
            Case SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.ERROR_AUTHPANEL_KEY_SCREENTYPE, _
                 SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.ERROR_AUTHPANEL_SAVEDATA_STRUCTUREDUP, _
                 SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.ERROR_AUTHPANEL_SAVEDATA_DBERROR, _
                 SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.ERROR_AUTHPANEL_DB_CONNECT, _
                 SdkLibV65.ComSequence.CSdkSequence.ESDKLIBERROR.ERROR_AUTHPANEL_REBOOT
              btnLog_Acs.Visible = False
            Case Else
              btnLog_Acs.Visible = True
          End Select
          ' The inspect-log limit case overrides the error-code choice: it shows the error message
          ' and forces the button visible.
          If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
            msgBox = New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
            msgBox.ShowErrorMsg("Message_OverInspectLogLimit", "")
            btnLog_Acs.Visible = True
          End If
        Else
          btnLog_Acs.Visible = False
        End If

        ' Only a failure changes the label; on success it keeps its existing text.
        If m_AuthRestoreSetting.EndWithSuccess = False Then
          lblResult_No.Text = Library.CResource.GetResource("Message_WriteError", "", "")
        End If
      End With
    End Sub
#End Region

#Region "ウィザード制御用プロパティ・メソッド"
    Public ReadOnly Property CaptionCancel() As String Implements Main.IWizardPanel.CaptionCancel
      Get
        Return ""
      End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements Main.IWizardPanel.CaptionNext
      Get
        Return Library.CResource.GetResource("btnComplete_AcsD", "", "")
      End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements Main.IWizardPanel.EnableBack
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements Main.IWizardPanel.EnableCancel
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements Main.IWizardPanel.EnableNext
      Get
        Return True
      End Get
    End Property

#End Region

    Private Sub initControl()
      'デフォルトボタンの制御
      Library.CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

#Region "コントロールイベント"
    Public Event OnNextEvent() Implements Main.IWizardPanel.OnNextEvent

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnLog_Acs.Click
      ' Process.Start opens the log with the program associated with its file type; a missing file
      ' makes the click do nothing.
      If System.IO.File.Exists(m_AuthRestoreSetting.LogFilename) = True Then
        System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
      End If
    End Sub
#End Region

  End Class
End Namespace
