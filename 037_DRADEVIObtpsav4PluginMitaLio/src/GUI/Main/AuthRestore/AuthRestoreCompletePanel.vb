' Shows the final step of the auth-settings restore wizard. Assigning AuthRestoreSetting runs
' dataSetToBtn, which decides whether the log button is visible and, on failure, puts a
' write-error message in the result label. Local-file management hides the log button. Otherwise a
' failed run shows the button unless its last error is one of the listed conflict codes, and an
' over-inspect-log-limit error shows a message box and forces the button visible. Clicking the
' button opens the log file if it exists, and the panel allows only Next.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.SdkLibV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "members"

    ''' <summary>
    ''' Set only through the AuthRestoreSetting property, and both dataSetToBtn and the log click
    ''' handler read it, so the property must be assigned before the panel is shown.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting

    ''' <summary>
    ''' Compared with OpenApiErrorInfo to recognise the inspect-log-limit failure.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

#End Region

#Region "Constructor"

    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        '初期設定
        initControl()
    End Sub

#End Region

#Region "Property"

    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            m_AuthRestoreSetting = value
            ' Button state is computed once, at assignment. Later changes to the same setting
            ' object are not reflected until the property is assigned again.
            dataSetToBtn()
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 各種ボタン活性制御
    ''' </summary>
    Private Sub dataSetToBtn()

        Dim objMsgBox As CMessageBox

        With m_AuthRestoreSetting.ManagementInfo

            ''【商品-認証設定】リストアの場合
            ' エラーがなく、成功した場合
            ' ログ表示ボタン消去
            If .IsLocalFileManagement = True Then
                btnLog_Acs.Visible = False
            Else
                ' エラーがある場合
                ' ログ表示ボタン表示
                If m_AuthRestoreSetting.EndWithSuccess = False Then
                    ' Five codes hide the log button. Every other failure code shows it. (SdkLib
                    ' V401 names no verify errors: these are the five codes 172 hides the button for.)
                    Select Case m_AuthRestoreSetting.LastErrorInfo
                        Case ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA, _
                             ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER, _
                             ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                             ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                             ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                            btnLog_Acs.Visible = False
                        Case Else
                            btnLog_Acs.Visible = True
                    End Select

                    ' Checked after the Select, so it overrides a hide. For example, a
                    ' CONFLICT_MARKETAREA failure whose OpenApiErrorInfo equals the constant still
                    ' ends with the button visible. The dialog is modal and appears while the
                    ' property is being set.
                    If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        objMsgBox = New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                        objMsgBox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        btnLog_Acs.Visible = True
                    End If

                Else
                    btnLog_Acs.Visible = False
                End If
            End If

            ' Runs for local-file management too. On success the label keeps whatever text the
            ' designer gave it.
            If m_AuthRestoreSetting.EndWithSuccess = False Then
                ' Write失敗
                lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
            End If


        End With

    End Sub

#End Region

#Region "IWizardPanel 実装"

    ''' <summary>
    ''' With EnableBack and EnableCancel both False, completing through Next is the only way the
    ''' panel leaves the wizard.
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnComplete_AcsD", "", "")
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

    '初期設定
    Private Sub initControl()

        'コントロール共通設定
        CFormUtility.SetControlStyle(Me, ToolTip1)

    End Sub

#Region "IWizardPanel 実装用　ダミー"

    ''' <summary>
    ''' Never raised in this class; it exists to satisfy IWizardPanel.
    ''' </summary>
    Public Event OnNextEvent(ByRef cancel As Boolean) Implements IWizardPanel.OnNextEvent

#End Region

#End Region

#Region "ログ表示ボタン押下"

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        ' Backログが存在している場合
        ' ログ表示
        If File.Exists(m_AuthRestoreSetting.LogFilename) Then
            System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
        End If
    End Sub
#End Region

End Class
End Namespace
