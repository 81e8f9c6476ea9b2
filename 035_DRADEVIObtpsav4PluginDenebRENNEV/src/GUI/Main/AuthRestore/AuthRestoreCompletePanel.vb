' Shows the last page of the auth-restore wizard: it reports whether writing the restored settings
' failed and decides whether to offer a button that opens the log file. Assigning
' AuthRestoreSetting drives the panel, because the setter at once reads the management info,
' success flag and error details to set the log button and the result label. Through IWizardPanel
' the page allows only Next, captioned as the completion button, with Back and Cancel disabled.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.CommonUtility
#End Region


Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' btnLog_Acs_Click reads LogFilename from this field, so it must be set before the button is
    ''' clicked; if it is still Nothing, the click throws.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting
    ''' <summary>
    ''' Compared with OpenApiErrorInfo to detect that the log limit was exceeded.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化をInitializeComponent()呼び出しの後に追加します。
        initControl()

    End Sub

#End Region

#Region "Property"
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            m_AuthRestoreSetting = Value

            ' The setter uses the new value at once, so assigning Nothing throws
            ' NullReferenceException inside dataSetToBtn.
            dataSetToBtn()
        End Set
    End Property
#End Region


#Region "ログボタンVisible設定"
    '******************************************************************************
    ' 機能　：  ログボタンVisible設定
    ' 返り値：　なし
    ' 機能説明：    ログボタンVisible設定
    ' 備考　　：    なし
    ' 
    '   [VERSION]       v2.30A   <BM>    ダブルスタンダード用開発
    '  [CREATE]       08/02/01
    '　[MODIFY]     [V4][BTS][0008863] 07/12/14
    '******************************************************************************
    Private Sub dataSetToBtn()

        'ローカルホストの時は共通ログへのログは残らないので、
        'ログの表示ボタンは表示しない
        If m_AuthRestoreSetting.ManagementInfo.IsLocalFileManagement Then
            btnLog_Acs.Visible = False
        ElseIf Not m_AuthRestoreSetting.EndWithSuccess Then

            '-----  11/01/27 GUIログ ADD START  -----
            Select Case m_AuthRestoreSetting.LastErrorInfo

                ' A login error (ID, name or password refused) hides the log button.
                Case CSdkSequence.ESDKLIBERROR.LOGIN

                    btnLog_Acs.Visible = False
                Case Else

                    btnLog_Acs.Visible = True
            End Select
            '-----  11/01/27 GUIログ ADD E N D  -----
            If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                ' An over-limit error shows the error message each time the setting is assigned,
                ' and forces the log button visible even after a login error.
                Dim oMsg As New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                oMsg.ShowErrorMsg("Message_OverInspectLogLimit", "")
                btnLog_Acs.Visible = True
            End If

        Else
            btnLog_Acs.Visible = False
        End If

        ' Only a failure changes the label; on success it keeps its existing text.
        If Not m_AuthRestoreSetting.EndWithSuccess Then
            lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
        End If
    End Sub

#End Region

#Region "IWizardPanel実装"
    ''' <summary>
    ''' The empty caption, together with EnableCancel returning False, leaves this final page
    ''' without a usable Cancel.
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ("")
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnComplete_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return (False)
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return (False)
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return (True)
        End Get
    End Property

#End Region

    Private Sub initControl()
        '全てのコントロールに対して、マウスオーバー時ステータスバーに説明を表示する。
        Call CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        ' When the log file is missing, the click does nothing; otherwise Process.Start hands the
        ' path to the shell, which opens it in the program associated with its file type.
        If System.IO.File.Exists(m_AuthRestoreSetting.LogFilename) Then
            System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
        End If
    End Sub
End Class
End Namespace
