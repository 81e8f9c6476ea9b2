' Lets the user pick one of two track-type options on a wizard page and keeps the choice in the
' parent wizard form. LoadData reads the stored flag from the parent, checks the matching option,
' disables the Back button and wires both options to one shared handler. That handler writes the
' password-only option's state back to the parent.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Wizard.track
Public Class SelectTrackMode
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' Copy of the parent's flag taken in LoadData; the change handler updates the parent, not this
    ''' field.
    ''' </summary>
    Private m_TrackTypeIsPasswordOnly As Boolean

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Common.CUtil.InitFont(Me.Controls)

    End Sub

#End Region

#Region "IWizardPanel メソッド"
    ' IWizardPanel.LoadData実装
    Public Sub LoadData() Implements IWizardPanel.LoadData

        ' リソース適用
        Resource.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        Dim parent As IWizardMain = CType(Me.ParentForm, IWizardMain)

        m_TrackTypeIsPasswordOnly = parent.TrackTypeIsPasswordOnly


        ' On the first call no handler is attached yet, so checking an option here does not write
        ' back to the parent.
        If m_TrackTypeIsPasswordOnly Then
            Me.chkTrackTypePasswordOnly_Acs.Checked = True
        Else
            Me.chkTrackTypeTrackName_Acs.Checked = True
        End If

        parent.WizrardBackButton.Enabled = False

        ' Removing before adding keeps each option at a single subscription when LoadData runs
        ' again.
        RemoveHandler chkTrackTypePasswordOnly_Acs.CheckedChanged, AddressOf chkTrackTypeCheckedChanged
        RemoveHandler chkTrackTypeTrackName_Acs.CheckedChanged, AddressOf chkTrackTypeCheckedChanged
        AddHandler chkTrackTypePasswordOnly_Acs.CheckedChanged, AddressOf chkTrackTypeCheckedChanged
        AddHandler chkTrackTypeTrackName_Acs.CheckedChanged, AddressOf chkTrackTypeCheckedChanged


    End Sub

    Private Sub chkTrackTypeCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim parent As IWizardMain = CType(Me.ParentForm, IWizardMain)

        ' Either option's event ends here, but only the password-only control is read, so the
        ' stored flag is true exactly when that option is checked.
        parent.TrackTypeIsPasswordOnly = chkTrackTypePasswordOnly_Acs.Checked


    End Sub

    ' IWizardPanel.OnChangeDeviceManagementInfoイベント実装
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ' IWizardPanel.OnDeviceAccessEventイベント実装
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    ' IWizardPanel.OnDeviceLockEventイベント実装
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

#End Region

End Class
End Namespace
