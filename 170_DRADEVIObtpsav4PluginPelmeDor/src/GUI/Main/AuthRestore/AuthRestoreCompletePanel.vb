' Final wizard page of the authentication restore, showing whether writing succeeded and offering
' a button that opens the log file. Assigning the AuthRestoreSetting property stores the result
' object and immediately runs dataSetToBtn, which sets the log button's visibility and the error
' text, so the property must be set after construction for the result to show. Through
' IWizardPanel the page disables Back and Cancel and offers only the completion button.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Main.AuthRestore


    Public Class AuthRestoreCompletePanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region " デザイン "

        ''' <summary>
        ''' Result of the restore run; it is Nothing until the property is assigned and must be set
        ''' before dataSetToBtn or the log button click runs.
        ''' </summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting

        ''' <summary>
        ''' OpenApiErrorInfo value that marks a run stopped by the inspect-log limit; dataSetToBtn
        ''' compares it exactly.
        ''' </summary>
        Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"


        Public Sub New()
            MyBase.New()
            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' Runs after InitializeComponent because it styles the controls and ToolTip1 that the
            ' designer code creates.
            initControl()
        End Sub


        Private Sub dataSetToBtn()
            Dim objMsg As CMessageBox

            Dim objManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            objManagementInfo = m_AuthRestoreSetting.ManagementInfo

            ' Under local file management the log button stays hidden whatever the result.
            If objManagementInfo.IsLocalFileManagement = True Then
                'ローカルファイル時ログ表示ボタンを表示しない
                btnLog_Acs.Visible = False
            Else

                If m_AuthRestoreSetting.EndWithSuccess = False Then
                    Select Case m_AuthRestoreSetting.LastErrorInfo
                        ' Server communication, SSL and authentication failures hide the log
                        ' button; any other failure shows it.
                        Case SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR.OpenApiServerCommunicationError, _
                                 SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR.OpenApiServerSslError, _
                                 SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR.OpenApiServerSslInvalidDate, _
                                 SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR.OpenApiServerSslCertificateError, _
                                 SdkLibV62.ComSequence.CSdkSequence.ESDKLIBERROR.OpenApiServerAuthenticationError
                            btnLog_Acs.Visible = False

                        Case Else
                            btnLog_Acs.Visible = True
                    End Select
                    ' OpenAPIエラーの確認
                    If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        objMsg = New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                        objMsg.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        btnLog_Acs.Visible = True
                    End If
                Else
                    btnLog_Acs.Visible = False
                End If
            End If

            ' The failure text is set for local and remote management alike; on success the label
            ' keeps its designer text.
            If m_AuthRestoreSetting.EndWithSuccess = False Then
                lblResult_No.Text = CResource.GetResource("Message_WriteError")
            End If

            objManagementInfo = Nothing

        End Sub

        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return Me.m_AuthRestoreSetting
            End Get
            Set(ByVal Value As AuthRestoreSetting)
                Me.m_AuthRestoreSetting = Value
                ' Every assignment reruns dataSetToBtn, so a run stopped by the log limit shows
                ' its message box again each time the property is set.
                dataSetToBtn()
            End Set
        End Property

        Private Sub initControl()
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

#End Region

#Region " IWizardPanel Interface "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' キャンセルボタンのキャプション
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 次へボタンのキャプション
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                Return CResource.GetResource("btnComplete_AcsD")
            End Get
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 前へボタン押下許可
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' With Back disabled, this page can only be left through the completion button.
                Return False
            End Get
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' キャンセルボタン押下許可
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return False
            End Get
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 次へボタン押下許可
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                Return True
            End Get
        End Property

        Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
            ' The file is opened with its associated program only when it exists; otherwise the
            ' click does nothing.
            If System.IO.File.Exists(m_AuthRestoreSetting.LogFilename) Then
                System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
            End If
        End Sub

        Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

#End Region


    End Class


End Namespace
