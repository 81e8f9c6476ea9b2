' A wizard panel that shows a super restore setting for confirmation and lets the user choose
' whether to run the restore. Assigning the setting fills the labels from its device management
' info and backup file header and selects one of two radio buttons. Reading the setting first
' writes the radio choice back into that same object and then returns it. Back is disabled on this
' panel, while Next and Cancel stay enabled.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
Imports DRADEVIO.bt.psa.v4.BackupV345.CBackupConst
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library.CFormUtility

Namespace GUI.Main.SuperRestore
    Public Class SuperRestoreConfirmPanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

        ''' <summary>
        ''' InitControl runs after InitializeComponent because the styling call needs the
        ''' designer-created child controls and ToolTip1 to exist.
        ''' </summary>
        Public Sub New()
            '基底呼び出し
            MyBase.New()
            'デザイン呼び出し
            Me.InitializeComponent()
            '初期化の実施
            Me.InitControl()
        End Sub

        '設定されたスーパーレストア設定を取得ならびに設定します。
        Public Property SuperRestoreSetting() As CSuperRestoreSetting
            Get
                ' Copies the current radio choice into the stored setting before returning it, so
                ' the object given to the setter is itself changed.
                Me.updateToData()
                Return m_SuperRestoreSetting
            End Get
            Set(ByVal Value As CSuperRestoreSetting)
                ' Assign before reading, because the display and data updates both use this field;
                ' reading first would dereference Nothing.
                m_SuperRestoreSetting = Value

                Me.updateToDisplay()
            End Set
        End Property
        Private m_SuperRestoreSetting As CSuperRestoreSetting

        'スーパーレストア設定内容を表示コントロールに反映します
        Private Sub updateToDisplay()

            Dim devinfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

            devinfo = m_SuperRestoreSetting.ManagementInfo
            lblGroup.Text = devinfo.GroupName
            lblRegistname.Text = devinfo.RegisterName
            lblMfpAddress.Text = devinfo.HostAddress
            devinfo = Nothing

            '処理名の表示は取得した上書元の処理を表示
            If m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = EFunctionType.FTDeviceData Then
                ' Only these three function types set the label; any other type leaves the label's
                ' previous text in place.
                lblFunctionName.Text = CSuperRestoreResource.Function_ChangeCounter
            ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = EFunctionType.FTWorkFlow Then
                lblFunctionName.Text = CSuperRestoreResource.Function_ChangeMode
            ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = EFunctionType.FTAuth Then
                lblFunctionName.Text = CSuperRestoreResource.Function_AuthRestore
            End If

            lblBackupDate.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupDate.ToString()
            lblOperatorName.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupUser

            If m_SuperRestoreSetting.RestoreProcess = CSuperRestoreSetting.ERestoreProcess.DoRestore Then
                ' Any RestoreProcess other than DoRestore selects the do-not-restore button.
                rdoDoSuperRestore_Acs.Checked = True
            Else
                rdoWontSuperRestore_Acs.Checked = True
            End If

        End Sub

        'レストア処理の種類をデータに反映します。
        Private Sub updateToData()

            ' Mirrors the display mapping: DoRestore stays DoRestore after a set and get, and
            ' every other value comes back as WontRestore.
            If rdoDoSuperRestore_Acs.Checked = True Then
                m_SuperRestoreSetting.RestoreProcess = CSuperRestoreSetting.ERestoreProcess.DoRestore
            Else
                m_SuperRestoreSetting.RestoreProcess = CSuperRestoreSetting.ERestoreProcess.WontRestore
            End If

        End Sub

#Region " IWizardPanel "

        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' The user cannot step back from this confirmation panel.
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
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

#End Region

        '画面部品の初期化を行ないます。
        Private Sub InitControl()

            '色と境界線を設定します。
            SetControlStyle(Me, ToolTip1)

        End Sub

    End Class
End Namespace
