Namespace FindDeviceWithSNMP.Parameter.SearchIPRange
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtCommunityName As System.Windows.Forms.TextBox
    Friend WithEvents lblEndIPAddress As System.Windows.Forms.Label
    Friend WithEvents lstIPAddress As System.Windows.Forms.ListBox
    Friend WithEvents txtEndIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtStartIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSetting))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCommunityName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblEndIPAddress = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lstIPAddress = New System.Windows.Forms.ListBox()
        Me.txtEndIPAddress = New System.Windows.Forms.TextBox()
        Me.txtStartIPAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(228, 289)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(112, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "30010"
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "40016")
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(348, 289)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Tag = "30011"
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "40017")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(448, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "30002"
        Me.Label1.Text = "Please set up device search configuration."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(456, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "30001"
        Me.Label2.Text = "SNMP community name"
        '
        'txtCommunityName
        '
        Me.txtCommunityName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCommunityName.Location = New System.Drawing.Point(152, 60)
        Me.txtCommunityName.MaxLength = 255
        Me.txtCommunityName.Name = "txtCommunityName"
        Me.txtCommunityName.Size = New System.Drawing.Size(304, 19)
        Me.txtCommunityName.TabIndex = 3
        Me.txtCommunityName.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.lblEndIPAddress)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lstIPAddress)
        Me.GroupBox1.Controls.Add(Me.txtEndIPAddress)
        Me.GroupBox1.Controls.Add(Me.txtStartIPAddress)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 196)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "30003"
        Me.GroupBox1.Text = "IP address range"
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(336, 80)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(112, 26)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Tag = "30008"
        Me.btnDelete.Text = "delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "02783")
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(336, 44)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(112, 26)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Tag = "30007"
        Me.btnAdd.Text = "add"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "02776")
        '
        'lblEndIPAddress
        '
        Me.lblEndIPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEndIPAddress.Location = New System.Drawing.Point(145, 46)
        Me.lblEndIPAddress.Name = "lblEndIPAddress"
        Me.lblEndIPAddress.Size = New System.Drawing.Size(115, 18)
        Me.lblEndIPAddress.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 60)
        Me.Label5.TabIndex = 5
        Me.Label5.Tag = "30006"
        Me.Label5.Text = "Search Range:"
        '
        'lstIPAddress
        '
        Me.lstIPAddress.ItemHeight = 12
        Me.lstIPAddress.Location = New System.Drawing.Point(145, 76)
        Me.lstIPAddress.Name = "lstIPAddress"
        Me.lstIPAddress.Size = New System.Drawing.Size(185, 112)
        Me.lstIPAddress.TabIndex = 6
        '
        'txtEndIPAddress
        '
        Me.txtEndIPAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEndIPAddress.Location = New System.Drawing.Point(264, 46)
        Me.txtEndIPAddress.MaxLength = 3
        Me.txtEndIPAddress.Name = "txtEndIPAddress"
        Me.txtEndIPAddress.Size = New System.Drawing.Size(32, 19)
        Me.txtEndIPAddress.TabIndex = 3
        Me.txtEndIPAddress.Text = ""
        '
        'txtStartIPAddress
        '
        Me.txtStartIPAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartIPAddress.Location = New System.Drawing.Point(145, 20)
        Me.txtStartIPAddress.MaxLength = 15
        Me.txtStartIPAddress.Name = "txtStartIPAddress"
        Me.txtStartIPAddress.Size = New System.Drawing.Size(151, 19)
        Me.txtStartIPAddress.TabIndex = 1
        Me.txtStartIPAddress.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 28)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = "30005"
        Me.Label4.Text = "End IP"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Tag = "30004"
        Me.Label3.Text = "Start IP"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 293)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 6
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "30009"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(474, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCommunityName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_OlddevSearch.html")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "30000"
        Me.Text = "Device search setting"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
