' Shows the outcome of an authentication restore as the last page of a wizard. Assigning
' AuthRestoreSetting is the only trigger for the result display: its setter runs dataSetToBtn.
' That method decides whether the log button is visible and sets error text on a failed run. The
' page disables Back and Cancel, shows an empty cancel caption and offers only Next. When the log
' file exists, the log button opens it.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace GUI.Main.AuthRestore
Public Class AuthRestoreCompletePanel
    Inherits UserControl
    Implements IWizardPanel


    ''' <summary>
    ''' Holds the restore outcome read by every display decision. It must not be Nothing when
    ''' assigned, because the setter immediately reads ManagementInfo and EndWithSuccess from it.
    ''' </summary>
    Private m_AuthRestoreSetting As AuthRestoreSetting

    ''' <summary>
    ''' Compared with OpenApiErrorInfo. A match shows a message box and forces the log button
    ''' visible, even after a conflict error hid it.
    ''' </summary>
    Private Const OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

#Region "プロパティ定義"

#End Region

#Region "初期化処理"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        '画面項目の初期化
        initControl()

    End Sub

#End Region

#Region "プロパティ"
    Public Property AuthRestoreSetting() As AuthRestoreSetting
        Get
            Return m_AuthRestoreSetting
        End Get
        Set(ByVal value As AuthRestoreSetting)
            m_AuthRestoreSetting = value
            dataSetToBtn()
        End Set
    End Property

    ''' <summary>
    ''' Example: the device is not managed by local file, the run failed with CONFLICT_AUTHDATA, and
    ''' OpenApiErrorInfo is "GeneralOverInspectLogLimit". The Select Case hides the button, then the
    ''' later check shows the message and makes the button visible again.
    ''' </summary>
    Private Sub dataSetToBtn()
        Dim objDeviceManagementInfo As Bt.Psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo = Me.m_AuthRestoreSetting.ManagementInfo
        If objDeviceManagementInfo.IsLocalFileManagement = True Then
            'ファイル管理の場合は、ログ表示・クリアボタンは非表示
            Me.btnLog_Acs.Visible = False
        Else
            '異常終了の場合
            If Me.m_AuthRestoreSetting.EndWithSuccess() = False Then
                ' Each of these five conflict errors hides the log button. Any other failure code
                ' shows it.
                Select Case Me.m_AuthRestoreSetting.LastErrorInfo
                    Case SdkLibV42.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        Me.btnLog_Acs.Visible = False
                    Case SdkLibV42.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                        Me.btnLog_Acs.Visible = False
                    Case SdkLibV42.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                        Me.btnLog_Acs.Visible = False
                    Case SdkLibV42.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Me.btnLog_Acs.Visible = False
                    Case SdkLibV42.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                        Me.btnLog_Acs.Visible = False
                    Case Else
                        Me.btnLog_Acs.Visible = True
                End Select

                ' This check must stay after the Select Case so that it can override a hide caused
                ' by a conflict error.
                If m_AuthRestoreSetting.OpenApiErrorInfo = OverInspectLogLimit Then
                    Dim msg As New CMessageBox(m_AuthRestoreSetting.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_OverInspectLogLimit", "")
                    Me.btnLog_Acs.Visible = True
                End If
            Else
                'ログ表示ボタンは非表示
                Me.btnLog_Acs.Visible = False
            End If
        End If

        ' This runs outside the management-type branch, so failures under local file management
        ' also get the error text. On success, lblResult_No keeps its existing text.
        If Me.m_AuthRestoreSetting.EndWithSuccess() = False Then
            Me.lblResult_No.Text = CResource.GetResource("Message_WriteError", "", "")
        End If

        objDeviceManagementInfo = Nothing
    End Sub

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnComplete_AcsD", "", "")
        End Get
    End Property

    ''' <summary>
    ''' Back is disabled because this page only reports a finished result. Next is the only way out.
    ''' </summary>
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
#End Region

#Region "メソッド"
    Private Sub initControl()
        CFormUtility.SetControlStyle(Me, ToolTip1)


    End Sub

#End Region

#Region "イベント"
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
#End Region

    ''' <summary>
    ''' The log file is opened through the shell with its associated program. If the file is
    ''' missing, the click does nothing and shows no message.
    ''' </summary>
    Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLog_Acs.Click
        'ログを表示

        If System.IO.File.Exists(Me.m_AuthRestoreSetting.LogFilename) = True Then
            System.Diagnostics.Process.Start(Me.m_AuthRestoreSetting.LogFilename)
        End If
    End Sub
End Class
End Namespace
