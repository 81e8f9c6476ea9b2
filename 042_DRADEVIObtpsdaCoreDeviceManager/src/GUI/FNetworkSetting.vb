' Builds a modal dialog that reads and writes one device's SNMP settings through the SnmpLib
' getter and setter classes. The host and sysObjectID are fixed once in the constructor, and every
' SNMP object that the Read and OK handlers create is aimed at that host. Each object takes the
' port from the numeric field and the read or write community from its text box. Both handlers
' first pass through hostIsAddress. The dialog closes with OK only when the IP step succeeds, so a
' failed write leaves it open for another try.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.Library.SnmpLib

Namespace GUI
    ''' <summary>
    ''' A device's network settings over SNMP (part 137): its name and location, and its IPv4
    ''' address, subnet mask and gateway or DHCP. Read fills the fields from the device; OK writes
    ''' the name first, then the address (the device is reached at its old address until the last
    ''' step), and reports what each Execute returned.
    ''' </summary>
    Public Class FNetworkSetting
        Inherits Form

        ''' <summary>
        ''' Set once here; a new address typed into the IP field is only sent to the device, never
        ''' used to reach it.
        ''' </summary>
        Private ReadOnly m_Host As String
        Private ReadOnly m_SysOID As String
        Private m_NameText As New TextBox With {.Dock = DockStyle.Fill}
        Private m_LocationText As New TextBox With {.Dock = DockStyle.Fill}
        Private m_IpText As New TextBox With {.Dock = DockStyle.Fill}
        Private m_SubnetText As New TextBox With {.Dock = DockStyle.Fill}
        Private m_GatewayText As New TextBox With {.Dock = DockStyle.Fill}
        Private WithEvents m_DhcpCheck As New CheckBox With {.Text = "Obtain the address by DHCP", .AutoSize = True}
        Private m_ReadCommunityText As New TextBox With {.Dock = DockStyle.Fill, .Text = "public"}
        Private m_WriteCommunityText As New TextBox With {.Dock = DockStyle.Fill, .Text = "private", .UseSystemPasswordChar = True}
        ''' <summary>
        ''' 161 is the standard SNMP agent port; the bounds keep the CInt conversions in the
        ''' handlers within the valid port range.
        ''' </summary>
        Private m_PortNumeric As New NumericUpDown With {.Minimum = 1, .Maximum = 65535, .Value = 161}
        Private WithEvents m_ReadButton As New Button With {.Text = "Read"}
        Private WithEvents m_OkButton As New Button With {.Text = "OK"}

        ''' <summary>The device's host address without an OpenAPI port, and its sysObjectID, which picks the model's SNMP objects.</summary>
        Public Sub New(ByVal device As Bean)
            m_Host = device.GetValueAsString("HostAddress").Split(":"c)(0)
            ' A missing sysObjectID becomes an empty string, so the SNMP classes always receive a
            ' string.
            m_SysOID = If(device.GetValueAsString("SysObjectId"), "")
            Text = String.Format("Network settings - {0}", device.GetValueAsString("RegistrationName"))
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 330)
            ' The IP field starts with the current address, so pressing OK without editing it
            ' resends the same address.
            m_IpText.Text = m_Host
            Dim cancelButton As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.RightToLeft}
            ' With RightToLeft flow the first control added sits rightmost, so the buttons read
            ' Read, OK, Cancel from left to right.
            buttons.Controls.AddRange(New Control() {cancelButton, m_OkButton, m_ReadButton})
            Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(6)}
            table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 130))
            table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            ' Each pair becomes one table row: the key is the label in column 0 and the control
            ' goes in column 1. The empty key leaves the DHCP check box without a caption.
            Dim rows As New List(Of KeyValuePair(Of String, Control)) From {
                New KeyValuePair(Of String, Control)("Device name", m_NameText),
                New KeyValuePair(Of String, Control)("Location", m_LocationText),
                New KeyValuePair(Of String, Control)("", m_DhcpCheck),
                New KeyValuePair(Of String, Control)("IP address", m_IpText),
                New KeyValuePair(Of String, Control)("Subnet mask", m_SubnetText),
                New KeyValuePair(Of String, Control)("Gateway", m_GatewayText),
                New KeyValuePair(Of String, Control)("Read community", m_ReadCommunityText),
                New KeyValuePair(Of String, Control)("Write community", m_WriteCommunityText),
                New KeyValuePair(Of String, Control)("SNMP port", m_PortNumeric)}
            For i As Integer = 0 To rows.Count - 1
                table.Controls.Add(New Label With {.Text = rows(i).Key, .AutoSize = True}, 0, i)
                table.Controls.Add(rows(i).Value, 1, i)
            Next
            ' The button panel takes the row after the last field, in the control column.
            table.Controls.Add(buttons, 1, rows.Count)
            Controls.Add(table)
            AcceptButton = m_OkButton
            ' The Me. qualifier is needed because the local variable cancelButton hides the form's
            ' CancelButton property here.
            Me.CancelButton = cancelButton
        End Sub

        Private Sub m_DhcpCheck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_DhcpCheck.CheckedChanged
            ' While DHCP is on, the static address fields are disabled, but OK still passes their
            ' text to CSetIpSetting.
            m_IpText.Enabled = Not m_DhcpCheck.Checked
            m_SubnetText.Enabled = Not m_DhcpCheck.Checked
            m_GatewayText.Enabled = Not m_DhcpCheck.Checked
        End Sub

        ''' <summary>
        ''' 137's classes parse the host address before their own error handling, so a host name
        ''' (not an IPv4 address) is refused here instead of ending the dialog with an exception.
        ''' </summary>
        Private Function hostIsAddress() As Boolean
            ' The parsed address is discarded; only whether parsing succeeds matters.
            If Net.IPAddress.TryParse(m_Host, Nothing) Then Return True
            MessageBox.Show(String.Format("{0} is not an IP address; SNMP needs the device's address.", m_Host), Text)
            Return False
        End Function

        Private Sub m_ReadButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_ReadButton.Click
            If Not hostIsAddress() Then Return
            Dim getter As New CSysNameGet(m_Host, m_ReadCommunityText.Text, m_SysOID)
            getter.Port = CInt(m_PortNumeric.Value)
            ' The cursor is set by hand because Execute runs on the UI thread and holds it until
            ' the call returns.
            Cursor = Cursors.WaitCursor
            Dim ok As Boolean = getter.Execute()
            Cursor = Cursors.Default
            If Not ok Then
                MessageBox.Show(String.Format("The settings of {0} could not be read.", m_Host), Text)
                Return
            End If
            ' The fields are overwritten only after a successful read; Read never touches the IP
            ' field, which keeps the host address.
            m_NameText.Text = getter.GetSysName
            m_LocationText.Text = getter.GetSysLocation
            m_SubnetText.Text = getter.GetSubnet
            m_GatewayText.Text = getter.GetGateway
            m_DhcpCheck.Checked = getter.GetBootProtocolAuto
        End Sub

        Private Sub m_OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_OkButton.Click
            If Not hostIsAddress() Then Return
            Dim report As New List(Of String)
            Cursor = Cursors.WaitCursor
            Dim nameSet As New CSysNameSet(m_Host, m_WriteCommunityText.Text, m_NameText.Text, m_LocationText.Text)
            nameSet.Port = CInt(m_PortNumeric.Value)
            ' The name step's result is only reported; a failure here does not stop the IP step
            ' that follows.
            report.Add(If(nameSet.Execute(), "Device name: set.", "Device name: failed at " & nameSet.LastSettingItem & "."))

            Dim ipSetting As New CSetIpSetting(m_Host, m_SysOID, m_WriteCommunityText.Text)
            ipSetting.Port = CInt(m_PortNumeric.Value)
            ipSetting.NewBootProtocolAuto = m_DhcpCheck.Checked
            ipSetting.NewIP = m_IpText.Text
            ipSetting.NewSubnet = m_SubnetText.Text
            ipSetting.NewGateway = m_GatewayText.Text
            Dim ipOk As Boolean = ipSetting.Execute()
            Cursor = Cursors.Default
            ' The failing item is appended only when the setter filled it; with an empty
            ' LastSettingItem the line reads "IP settings: failed.".
            report.Add(If(ipOk, "IP settings: set.", "IP settings: failed" & If(String.IsNullOrEmpty(ipSetting.LastSettingItem), "", " at " & ipSetting.LastSettingItem) & "."))
            MessageBox.Show(String.Join(Environment.NewLine, report), Text)
            ' Setting DialogResult closes the modal dialog; on failure it stays open with the
            ' typed values intact.
            If ipOk Then DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
