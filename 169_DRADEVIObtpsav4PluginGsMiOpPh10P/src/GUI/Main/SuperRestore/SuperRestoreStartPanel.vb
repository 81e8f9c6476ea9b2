' Wizard page that shows the target device and the backup file details before a super restore
' starts. Assigning SuperRestoreSetting fills the labels at once, from the settings' management
' info and the backup file header. Reading the property calls updateToData and returns the same
' object. Back, Next and Cancel are all enabled, and the Next caption is the process-start
' resource text.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace GUI.Main.SuperRestore
Public Class SuperRestoreStartPanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    Public Sub New()
        InitializeComponent()
        '初期設定
        InitControl()

    End Sub

#Region " Private Members "

    Private m_SuperRestoreSetting As CSuperRestoreSetting

#End Region

    ''' <summary>
    ''' The setter reads ManagementInfo and CommonBackupContainer.FileHeader at once, so both must
    ''' be present when the object is assigned.
    ''' </summary>
    Public Property SuperRestoreSetting() As CSuperRestoreSetting
        Get
            updateToData()
            Return m_SuperRestoreSetting
        End Get
        Set(ByVal value As CSuperRestoreSetting)
            m_SuperRestoreSetting = value
            updateToDisplay()
        End Set
    End Property

    Private Sub updateToDisplay()

        Dim mgr As CDeviceManagementInfo = m_SuperRestoreSetting.ManagementInfo
        Me.lblGroup.Text = mgr.GroupName
        Me.lblRegistname.Text = mgr.RegisterName
        Me.lblMfpAddress.Text = mgr.HostAddress
        mgr = Nothing

        ' Only these three function types set a name. Any other type leaves lblFunctionName with
        ' its previous text.
        If m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = BackupV345.CBackupConst.EFunctionType.CHANGE_COUNTER Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_ChangeCounter
        ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = BackupV345.CBackupConst.EFunctionType.CHANGE_MODE Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_ChangeMode
        ElseIf m_SuperRestoreSetting.CommonBackupContainer.FileHeader.FunctionType = BackupV345.CBackupConst.EFunctionType.AUTH_RESTORE Then
            Me.lblFunctionName.Text = CSuperRestoreResource.Function_AuthRestore
        End If
     
        ' ToString formats the backup date with the current culture.
        Me.lblBackupDate.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupDate.ToString()

        Me.lblOperatorName.Text = m_SuperRestoreSetting.CommonBackupContainer.FileHeader.BackupUser
    End Sub

    Private Sub updateToData()

    End Sub

#Region "IWizardPanel"

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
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
            Return CResource.GetResource("btnProcessStart_AcsD", "", "")
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The interface requires this event, but nothing in this class raises it.
    ''' </summary>
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent   'iWizardPanelのイベント

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Applies the same shared style and tooltip setup that the progress page uses.
    ''' </summary>
    Private Sub InitControl()
        CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

#End Region

End Class

End Namespace
