' Lists the loaded device's speed-dial entries as a two-column table of number and name. The table
' is filled once in the constructor from the device's DeviceData, and nothing in the class refills
' it afterwards.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The speed-dial list of the address book: one row per registered entry (number, name).
    ''' </summary>
    Public Class MfpAbbrSetting
        Inherits AbstractMfpView

        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitle As New Label With {.Name = "lblTitle", .Left = 8, .Top = 6, .AutoSize = True}
        ''' <summary>
        ''' Details view with full-row select shows both columns and highlights whole rows.
        ''' </summary>
        Friend lstAbbr As New ListView With {.Name = "lstAbbr", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV322.CDevice)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo)
            lblTitle.Text = CResource.GetResource("GUI.MdiChild.AddressSetting.MfpAbbrSetting.pnlTitle.lblTitle", "", "") ' Speed Dial
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_No", "", ""), 60)             ' No.
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_DialName", "", ""), 240)     ' Dial Name
            pnlTitle.Controls.Add(lblTitle)
            ' The list is added before the title panel, so the panel is docked first and keeps the
            ' top while the list fills the rest.
            Me.Controls.AddRange(New Control() {lstAbbr, pnlTitle})
            For Each objAbbr As DataObjectV322.Device.Address.CAbbr In m_DeviceInfo.DeviceData.Address.AbbrCollection
                ' Unregistered and deleted entries are skipped; every other edit flag is listed.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered OrElse objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' The value order, number then name, must match the column order above.
                lstAbbr.Items.Add(New ListViewItem(New String() {objAbbr.AbbrNo, objAbbr.Name}))
            Next
        End Sub

    End Class
End Namespace
