' The shared CWizardSetting receives the host's own device collection, by reference, with every
' device's selection and status marks cleared. Execute opens FWizardMain modally over that
' setting. Each event the form raises is re-raised under the same name, so the host answers
' plug-in lookups, locks, access reports and changed devices, and it sees the wizard's changes in
' its own collection.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace GUI
    ''' <summary>
    ''' The plug-in's entry: runs FWizardMain over the host's device list and passes the wizard's
    ''' requests (the device's plug-in, device locks, access reports, changed devices) to the host.
    ''' </summary>
    Public Class CWizardControl
        ''' <summary>
        ''' oPlugin is ByRef so that a host handler can assign the plug-in and hand it back to the
        ''' raiser.
        ''' </summary>
        Public Event OnGetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)
        Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)

        Private m_WizardSetting As New CWizardSetting
        Private m_ParentForm As Form

        ''' <summary>
        ''' This overload runs the other constructor first and then records the owner window.
        ''' Without it, m_ParentForm stays Nothing and the dialog is shown with no owner.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceListSettingPath As String, ByVal _Parent As Form, ByVal _AppOption As CAppOption)
            Me.New(_DeviceManagementInfoCollection, _DeviceListSettingPath, _AppOption)
            m_ParentForm = _Parent
        End Sub

        Public Sub New(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceListSettingPath As String, ByVal _AppOption As CAppOption)
            ' The same collection object is stored, not a copy, so the marks the wizard sets are
            ' visible to the caller afterwards.
            m_WizardSetting.TargetDeviceManagementInfoList = _DeviceManagementInfoCollection
            For Each info As CDeviceManagementInfo In _DeviceManagementInfoCollection
                ' Clearing the source and destination marks and the result and fault status means
                ' nothing from an earlier run carries into this one.
                info.IsSelected1 = False
                info.IsSelected2 = False
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.None
                info.FaultStatus = CDeviceManagementInfo.EFaultStatus.None
                ' The pages tell a device's network by this: "-" without VLAN, else its main line (NW1).
                info.TypeOfNetwork = If(v3.Library.Sdk2Com.CAbstractMfpAccess.IsVLANSupportedDevice(info.SysObjectId), "NW1", "-")
            Next
        End Sub

        ''' <summary>Shows the wizard; False when it was cancelled.</summary>
        Public Function Execute() As Boolean
            Using oFMain As New FWizardMain
                oFMain.WizardSetting = m_WizardSetting
                oFMain.StartPosition = FormStartPosition.CenterScreen
                ' The lambda passes plugin ByRef into RaiseEvent, so the value a host handler
                ' assigns reaches the form's GetPlugin.
                AddHandler oFMain.OnGetPlugin, Sub(info As CDeviceManagementInfo, ByRef plugin As AbstractDevicePlugin) RaiseEvent OnGetPlugin(info, plugin)
                AddHandler oFMain.OnChangeDeviceManagementEvent, Sub(info) RaiseEvent OnChangeDeviceManagementEvent(info)
                AddHandler oFMain.OnDeviceLockEvent, Sub(info, release) RaiseEvent OnDeviceLockEvent(info, release)
                AddHandler oFMain.OnDeviceAccessEvent, Sub(info, isEnd, status, msg, msg2) RaiseEvent OnDeviceAccessEvent(info, isEnd, status, msg, msg2)
                AddHandler oFMain.OnReleaseDeivceLockEvent, Sub(list) RaiseEvent OnReleaseDeivceLockEvent(list)
                ' Any result other than Cancel returns True, for example the OK that the last
                ' page's Next sets. Using disposes the form once the dialog returns.
                Return oFMain.ShowDialog(m_ParentForm) <> DialogResult.Cancel
            End Using
        End Function
    End Class
End Namespace
