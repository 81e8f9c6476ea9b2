' Final wizard page of a restore run: it shows the management details, function type, backup date
' and operator from the assigned setting object, plus a success or failure message. Assigning
' SuperRestoreSetting fills the labels, so it must be set before the page is shown. Reading it
' runs an empty sync step and returns the same object. The wizard host reads the button
' properties: only Next is enabled, and it is captioned as completion. The log button opens the
' run's log file when that file exists.
Imports DRADEVIO.bt.psa.v4.BackupV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.SuperRestore
Public Class SuperRestoreCompletePanel
    Inherits UserControl
    Implements IWizardPanel


    ''' <summary>
    ''' Nothing until the property setter runs; updateToDisplay and the log button click both
    ''' dereference it, so it must be assigned first.
    ''' </summary>
    Private m_SuperRestoreSetting As CSuperRestoreSetting

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub

    Public Property SuperRestoreSetting() As CSuperRestoreSetting
        Get
            'パネル→各設定値にコピー
            updateToData()
            Return m_SuperRestoreSetting
        End Get
        Set(ByVal value As CSuperRestoreSetting)
            m_SuperRestoreSetting = value
            '各設定値をパネルにコピー
            updateToDisplay()
        End Set
    End Property

    Private Sub updateToDisplay()
        With m_SuperRestoreSetting.ManagementInfo
            Me.lblGroup.Text = .GroupName
            Me.lblRegistname.Text = .RegisterName
            Me.lblMfpAddress.Text = .HostAddress
        End With

        ' Only these three function types set the label; any other value leaves lblFunctionName
        ' showing its previous text.
        If m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = CBackupConst.EFunctionType.ChangeCounter Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_ChangeCounter
        ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = CBackupConst.EFunctionType.ChangeMode Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_ChangeMode
        ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = CBackupConst.EFunctionType.AuthoritySettingRestore Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_AuthRestore
        End If
        Me.lblBackupDate.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupDate.ToString()
        Me.lblOperatorName.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupUser
        If m_SuperRestoreSetting.EndWithSuccess Then
            Me.lblSuccessMessage.Visible = True
            Me.lblFailsMessage.Visible = False
        Else
            Me.lblSuccessMessage.Visible = False
            Me.lblFailsMessage.Visible = True
            ' The failure message is moved onto the success label's position, so whichever message
            ' is visible appears in the same place.
            Me.lblFailsMessage.Location = Me.lblSuccessMessage.Location
        End If
    End Sub
    ''' <summary>
    ''' Empty, so the getter hands back the setting object unchanged; this page has no editable
    ''' values to copy back.
    ''' </summary>
    Private Sub updateToData()
    End Sub

#Region " パネル操作実装 "

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            ' An empty caption, matching EnableCancel returning False.
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnComplete_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

#End Region

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        Dim logFile As String = ""

        ' The path is joined with a backslash, so a folder "C:\Logs" and a file "run.log" give
        ' "C:\Logs\run.log".
        logFile = m_SuperRestoreSetting.LogFolderPath & "\" & m_SuperRestoreSetting.LogFilename

        ' When the file is absent, nothing happens and no message is shown; otherwise
        ' Process.Start opens it with the application associated with its file type.
        If (System.IO.File.Exists(logFile) = True) Then
            System.Diagnostics.Process.Start(logFile)
        End If
    End Sub

    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    Private Sub InitControl()
        ' コントロール位置の設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub

End Class
End Namespace
