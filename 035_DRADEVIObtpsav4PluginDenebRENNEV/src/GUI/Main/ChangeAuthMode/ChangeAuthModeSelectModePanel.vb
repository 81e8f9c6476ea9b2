' The mode-choice page of the change-auth-mode wizard, driven through IWizardPanel. The wizard
' must set WizardSetting before the page loads, because the Load handler reads the device from it.
' Load shows the current simple auth mode, taken from the device data as read (DeviceDataB02), and
' lists every entry of Modes except that one. Changing the selection raises OnButtonEnableChanged,
' since EnableNext depends on whether an item is selected. DoNext copies the selected item's Tag
' and the radio choice into the shared setting and returns True, or returns False when nothing is
' selected.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' The first page of the change-auth-mode wizard: the device's mode now, the modes the
    ''' write-start page can build (each item's Tag is its EAuthModeSimple_MideVan), and whether the
    ''' users' boxes are deleted or made public. Next takes the chosen mode and box option into the
    ''' wizard's setting.
    ''' </summary>
    Public Class ChangeAuthModeSelectModePanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

        Friend lblAuthMode As New Label With {.Name = "lblAuthMode", .Left = 14, .Top = 10, .Width = 150}
        Friend txtAuthModeValue As New TextBox With {.Name = "txtAuthModeValue", .Left = 170, .Top = 8, .Width = 300, .ReadOnly = True}
        Friend lblListView_Acs As New Label With {.Name = "lblListView_Acs", .Left = 14, .Top = 40, .Width = 450}
        Friend WithEvents lstAuthTemplate As New ListView With {.Name = "lstAuthTemplate", .Left = 14, .Top = 62, .Width = 456, .Height = 170, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend grpBoxOption As New GroupBox With {.Name = "grpBoxOption", .Left = 14, .Top = 240, .Width = 456, .Height = 70}
        Friend rdoBoxChgPublic As New RadioButton With {.Name = "rdoBoxChgPublic", .Left = 12, .Top = 18, .Width = 420, .Checked = True}
        Friend rdoBoxDelete As New RadioButton With {.Name = "rdoBoxDelete", .Left = 12, .Top = 42, .Width = 420}
        Friend ToolTip1 As New ToolTip

        ''' <summary>
        ''' This is the setting shared with the other pages of the wizard. Load reads the device
        ''' from it and DoNext writes the choice into it, so it must not be Nothing when the page is
        ''' shown.
        ''' </summary>
        Private m_WizardSetting As CWizardSetting

        ''' <summary>The modes the write-start page builds a setting for.</summary>
        Private Shared ReadOnly Modes As CAuthSetting.EAuthModeSimple_MideVan() = {
            CAuthSetting.EAuthModeSimple_MideVan.UserAuth, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack,
            CAuthSetting.EAuthModeSimple_MideVan.Server, CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer,
            CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer,
            CAuthSetting.EAuthModeSimple_MideVan.MiddleServer,
            CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer}

        Public Sub New()
            Me.Name = "ChangeAuthModeSelectModePanel"
            ' The list needs one column to show its items in Details view. The column's empty
            ' header and 430 width hold just the mode text.
            lstAuthTemplate.Columns.Add("", 430)
            grpBoxOption.Controls.AddRange(New Control() {rdoBoxChgPublic, rdoBoxDelete})
            Me.Controls.AddRange(New Control() {lblAuthMode, txtAuthModeValue, lblListView_Acs, lstAuthTemplate, grpBoxOption})
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The mode shown as current comes from DeviceDataB02, the data kept as read from the
            ' device, not from the edited DeviceData.
            Dim current As CAuthSetting.EAuthModeSimple_MideVan = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            txtAuthModeValue.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(current)
            For Each mode As CAuthSetting.EAuthModeSimple_MideVan In Modes
                ' The current mode is left out so only real changes can be chosen. The Tag is set
                ' on the item that Add returns, and DoNext casts it back to the enum. If the
                ' current mode is none of the nine in Modes, all nine are listed.
                If mode <> current Then lstAuthTemplate.Items.Add(CWizardResource.GetAuthModeDisplayExpression_MideVan(mode)).Tag = mode
            Next
        End Sub

        Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged
            ' The event tells the wizard that EnableNext may have changed. Selecting or clearing
            ' an item turns Next on or off.
            RaiseEvent OnButtonEnableChanged()
        End Sub

#Region "IWizardPanel"
        Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
        Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged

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

        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' There is no Back, because no page comes before this one.
                Return False
            End Get
        End Property

        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        ''' <summary>Next needs a mode chosen.</summary>
        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                Return lstAuthTemplate.SelectedItems.Count > 0
            End Get
        End Property

        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal value As CWizardSetting)
                m_WizardSetting = value
            End Set
        End Property

        ''' <summary>Takes the chosen mode and what becomes of the users' boxes into the setting.</summary>
        Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext
            ' This guards against a call with no selection, in which case nothing is written to
            ' the setting.
            If lstAuthTemplate.SelectedItems.Count = 0 Then Return False
            m_WizardSetting.AffterSimpleAuthenticateMode = CType(lstAuthTemplate.SelectedItems(0).Tag, CAuthSetting.EAuthModeSimple_MideVan)
            ' The option is stored as the string "Delete" or "Public", and whatever reads
            ' BoxDeleteOption has to match those spellings. Making the boxes public is the
            ' default, since rdoBoxChgPublic starts checked.
            m_WizardSetting.BoxDeleteOption = If(rdoBoxDelete.Checked, "Delete", "Public")
            ' This flag records that BoxDeleteOption now holds a choice made on this page.
            m_WizardSetting.CanSetBoxDeleteOption = True
            Return True
        End Function
#End Region

    End Class
End Namespace
