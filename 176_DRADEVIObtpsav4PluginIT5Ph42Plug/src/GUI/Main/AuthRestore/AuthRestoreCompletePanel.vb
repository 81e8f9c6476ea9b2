' Shows the final page of the authentication-settings restore wizard. It reports a write error
' when the restore failed and decides whether to offer a button that opens the restore log.
' Assigning AuthRestoreSetting drives the display, so the setting must be assigned before the page
' is shown or the button clicked. Back and Cancel are disabled and Next carries the completion
' caption, so finishing is the only way forward.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.Main.AuthRestore
    Public Class AuthRestoreCompletePanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

        ''' <summary>
        ''' Stays Nothing until the property is set. Both dataSetToBtn and the log button click
        ''' dereference it.
        ''' </summary>
        Private m_AuthRestoreSetting As AuthRestoreSetting = Nothing

        ''' <summary>
        ''' Matched exactly against OpenApiErrorInfo to trigger the over-limit message.
        ''' </summary>
        Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        Public Sub New()

            ' この呼び出しはデザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            Call initControl()
        End Sub

        ''' <summary>認証設定リストア設定</summary>
        Public Property AuthRestoreSetting() As AuthRestoreSetting
            Get
                Return m_AuthRestoreSetting
            End Get
            Set(ByVal value As AuthRestoreSetting)
                ' The value is stored before dataSetToBtn runs, because that method reads the
                ' field rather than the incoming value.
                m_AuthRestoreSetting = value
                '内容を表示
                dataSetToBtn()
            End Set
        End Property

        ''' <summary>
        ''' Hides the log button for local-file management and for successful restores. After a
        ''' failure the button is shown, unless LastErrorInfo is one of the five conflict errors.
        ''' </summary>
        Private Sub dataSetToBtn()
            'ログを取得していない場合 
            If m_AuthRestoreSetting.ManagementInfo.IsLocalFileManagement Then
                btnLog_Acs.Visible = False
            Else
                If m_AuthRestoreSetting.EndWithSuccess = False Then
                    'オープンAPI関連のエラーを除く
                    Dim sdkError As CSdkSequence.ESDKLIBERROR
                    sdkError = m_AuthRestoreSetting.LastErrorInfo
                    Select Case sdkError
                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA, CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER, _
                                CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                                  CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                            btnLog_Acs.Visible = False
                        Case Else
                            btnLog_Acs.Visible = True
                    End Select
                    ' This runs after the Select, so the over-limit case shows the button even for
                    ' the five conflicts. It also opens a modal error box during property
                    ' assignment.
                    If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                        Dim cMessage As New Library.CMessageBox(Me.m_AuthRestoreSetting.MessageBoxTitle)
                        cMessage.ShowErrorMsg("Message_OverInspectLogLimit", "")
                        btnLog_Acs.Visible = True
                    End If
                Else
                    btnLog_Acs.Visible = False
                End If
            End If

            ' Only failures change the result label. On success the label keeps whatever text it
            ' already has.
            If m_AuthRestoreSetting.EndWithSuccess = False Then
                lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
            End If
        End Sub

#Region " IWizardPanel 実装 "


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

        ''' <summary>コントロール初期化</summary>
        Private Sub initControl()

            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

#End Region

        ''' <summary>
        ''' Process.Start with a file name opens the file in the shell's associated program. If the
        ''' file is missing, the click does nothing and shows no message.
        ''' </summary>
        Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
            'ログを表示する

            If File.Exists(Me.m_AuthRestoreSetting.LogFilename) Then
                System.Diagnostics.Process.Start(Me.m_AuthRestoreSetting.LogFilename)
            End If

        End Sub
    End Class
End Namespace
