' Serves as the last page of the authentication-restore wizard. Assigning the AuthRestoreSetting
' property sets the field and then immediately decides whether the log button is shown and whether
' the result label shows the write-error text. The IWizardPanel members allow only Next, labelled
' as completion, and the log button opens the restore log file if it exists.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild
Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Value of OpenApiErrorInfo that triggers the over-limit message and forces the log button to
    ''' show.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        initControl()
        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

#End Region


    Private m_AuthRestoreSetting As AuthRestoreSetting


    ''' <summary>
    ''' The setter must store the value before calling dataSetToBtn, because that method reads every
    ''' result flag from m_AuthRestoreSetting.
    ''' </summary>
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal Value As AuthRestoreSetting)
            m_AuthRestoreSetting = Value
            dataSetToBtn()

        End Set
    End Property

    ''' <summary>
    ''' Hides the log button for local-file management and for a successful restore. On failure,
    ''' conflict errors hide the button and other errors show it.
    ''' </summary>
    Private Sub dataSetToBtn()

        Dim oMsg As Library.CMessageBox

        Dim objManagementInfo As CDeviceManagementInfo

        objManagementInfo = m_AuthRestoreSetting.ManagementInfo

        If (objManagementInfo.IsLocalFileManagement) Then
            Me.btnLog_Acs.Visible = False
        ElseIf Not m_AuthRestoreSetting.EndWithSuccess Then

            ' Conflict errors hide the log button; every other failure shows it.
            Select Case m_AuthRestoreSetting.LastErrorInfo
                Case DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA, _
                DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER, _
                DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                    Me.btnLog_Acs.Visible = False

                Case Else

                    Me.btnLog_Acs.Visible = True


            End Select


            ' Checked after the conflict test, so the over-limit case shows an error box and makes
            ' the button visible even after a conflict error hid it.
            If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                oMsg = New Library.CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                oMsg.ShowErrorMsg("Message_OverInspectLogLimit", "")
                Me.btnLog_Acs.Visible = True
            End If



        Else
            Me.btnLog_Acs.Visible = False
        End If

        ' Only a failed restore changes the result label; on success the designer text stays.
        If Not m_AuthRestoreSetting.EndWithSuccess Then
            Me.lblResult_No.Text = Library.CResource.GetResource("Message_WriteError", "", "")
        End If

        objManagementInfo = Nothing


    End Sub

    ''' <summary>
    ''' Cancel and Back are disabled on this page, so the cancel caption is empty and Next is the
    ''' only way out.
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

        DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.CFormUtility.SetControlStyle(Me, ToolTip1)

    End Sub

    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent


    ''' <summary>
    ''' Opens the log file with the system's default handler for its file type; nothing happens if
    ''' the file is missing.
    ''' </summary>
    Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click

        If (System.IO.File.Exists(m_AuthRestoreSetting.LogFilename)) Then
            System.Diagnostics.Process.Start(m_AuthRestoreSetting.LogFilename)
        End If

    End Sub

End Class
End Namespace
