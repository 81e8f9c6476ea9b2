' Lists the devices that can serve as certificate sources and lets the user mark them as chosen.
' WizardSetting must be set before the Load event, which fills the list from
' TargetDeviceManagementInfoList with each row's Tag holding its device. The select button then
' sets IsSelected1 on the highlighted rows, asking for a password where none is saved. It raises
' OnButtonEnableChanged so the wizard reads EnableNext again. This page never clears a mark, and
' DoNext always lets the wizard move on.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library

Namespace GUI
    ''' <summary>
    ''' First page: the devices whose certificates may be read (CGuiUtility.IsSourceTargetDevice);
    ''' Select asks each highlighted one's administrator password and marks it (IsSelected1), which
    ''' the next page reads.
    ''' </summary>
    Public Class SelectSourceDevicePanel
        Inherits UserControl
        Implements IWizardPanel

        Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
        Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent
        Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged
        Public Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo
        Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean) Implements IWizardPanel.OnDeviceLockEvent
        Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String) Implements IWizardPanel.OnDeviceAccessEvent

        Friend WithEvents lstDevice As New ListView With {.Name = "lstDevice", .Dock = DockStyle.Fill}
        Friend WithEvents btnSelect_Acs As New Button With {.Name = "btnSelect_Acs", .Dock = DockStyle.Bottom}
        Private m_WizardSetting As CWizardSetting

        Public Sub New()
            Me.Name = "SelectSourceDevicePanel"
            ' The list is added before the button because WinForms docks from the end of Controls
            ' backwards. The button takes the bottom strip first and the list fills what remains.
            Me.Controls.Add(lstDevice)
            Me.Controls.Add(btnSelect_Acs)
        End Sub

        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal value As CWizardSetting)
                m_WizardSetting = value
            End Set
        End Property

        Private Sub SelectSourceDevicePanel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            btnSelect_Acs.Text = CResourceUtility.GetResourceMessage("GUI_SelectSourceDevicePanel_btnSelect_Acs")
            ' The first column, SelectStatus, starts empty in each row and shows the select label
            ' once the device is marked.
            CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "SysName", "HostAddress", "ModelName")
            For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                If CGuiUtility.IsSourceTargetDevice(info) Then
                    ' Tag keeps the device object itself, so the click handler marks that object
                    ' and EnableNext sees it.
                    lstDevice.Items.Add(New ListViewItem({"", info.GroupName, info.RegisterName, info.SysName, info.HostAddress, info.ModelName}) With {.Tag = info})
                End If
            Next
        End Sub

        Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect_Acs.Click
            For Each item As ListViewItem In lstDevice.SelectedItems
                Dim info As CDeviceManagementInfo = CType(item.Tag, CDeviceManagementInfo)
                ' A device that is already marked, or whose password is saved, is marked without a
                ' prompt.
                If Not info.IsSelected1 AndAlso Not info.AdminInfo.SavePassword Then
                    ' the device's administrator password, asked as 003's and 119's source pages ask it
                    Using dialog As New CommonForm.FAdminPassword With {.TargetDeviceManagementInfo = info}
                        ' Cancelling stops the whole loop. With three rows highlighted and the
                        ' second cancelled, only the first is marked, yet OnButtonEnableChanged is
                        ' still raised below.
                        If dialog.ShowDialog(Me) = DialogResult.Cancel Then Exit For
                        Dim entered As CDeviceManagementInfo = dialog.TargetDeviceManagementInfo
                        ' Only these four values are copied back from the dialog's device onto the
                        ' listed one.
                        info.AdminInfo.Password = entered.AdminInfo.Password
                        info.AdminInfo.SavePassword = entered.AdminInfo.SavePassword
                        info.OpenApiInfo.OpenApiUserName = entered.OpenApiInfo.OpenApiUserName
                        info.OpenApiInfo.OpenApiPassword = entered.OpenApiInfo.OpenApiPassword
                    End Using
                End If
                info.IsSelected1 = True
                item.Text = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_ON")
            Next
            ' Raised once after the loop, even when nothing was marked, so the wizard refreshes
            ' its buttons.
            RaiseEvent OnButtonEnableChanged()
        End Sub

        Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
            Get
                ' Scans the whole target list, not only the rows shown, and is True as soon as one
                ' device has IsSelected1. An empty list gives False.
                For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                    If info.IsSelected1 Then Return True
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' There is no earlier page to return to, so Back stays off.
                Return False
            End Get
        End Property

        Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
            Get
                Return CResourceUtility.GetResourceMessage("BulkRootCertificateSettingTitleSelectSourceDevicePanel")
            End Get
        End Property

        Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
            Get
                Return ""
            End Get
        End Property

        Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
            ' Cancel is never refused by this page.
            Return True
        End Function

        Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
            ' Moving on is never refused here; the only gate this page offers is EnableNext.
            Return True
        End Function

        Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        End Sub
    End Class
End Namespace
