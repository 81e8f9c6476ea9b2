Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDevice
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSelectList As System.Windows.Forms.RadioButton
    Friend WithEvents lstDevice As System.Windows.Forms.ListView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnSearchSetting As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents rdoInputIp As System.Windows.Forms.RadioButton
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents cmbSelectOLDDevice As System.Windows.Forms.ComboBox
    Friend WithEvents txtIPAddr As System.Windows.Forms.TextBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpSelect = New System.Windows.Forms.GroupBox()
        Me.rdoSelectList = New System.Windows.Forms.RadioButton()
        Me.lstDevice = New System.Windows.Forms.ListView()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnSearchSetting = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.rdoInputIp = New System.Windows.Forms.RadioButton()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.cmbSelectOLDDevice = New System.Windows.Forms.ComboBox()
        Me.txtIPAddr = New System.Windows.Forms.TextBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpSelect.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSelect
        '
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Location = New System.Drawing.Point(6, 6)
        Me.grpSelect.Size = New System.Drawing.Size(456, 230)
        Me.Controls.Add(Me.grpSelect)
        '
        'rdoSelectList
        '
        Me.rdoSelectList.Name = "rdoSelectList"
        Me.rdoSelectList.Location = New System.Drawing.Point(10, 18)
        Me.rdoSelectList.Size = New System.Drawing.Size(200, 20)
        Me.grpSelect.Controls.Add(Me.rdoSelectList)
        '
        'lstDevice
        '
        Me.lstDevice.Name = "lstDevice"
        Me.lstDevice.Location = New System.Drawing.Point(28, 40)
        Me.lstDevice.Size = New System.Drawing.Size(320, 110)
        Me.lstDevice.View = System.Windows.Forms.View.Details
        Me.lstDevice.FullRowSelect = True
        Me.lstDevice.MultiSelect = False
        Me.lstDevice.HideSelection = False
        Me.lstDevice.Columns.Add(Library.Localize.Resource.GetResource("Column_Device"), 160)
        Me.lstDevice.Columns.Add(Library.Localize.Resource.GetResource("Column_IPAddress"), 140)
        Me.grpSelect.Controls.Add(Me.lstDevice)
        '
        'btnSearch
        '
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Location = New System.Drawing.Point(356, 40)
        Me.btnSearch.Size = New System.Drawing.Size(90, 24)
        Me.grpSelect.Controls.Add(Me.btnSearch)
        '
        'btnSearchSetting
        '
        Me.btnSearchSetting.Name = "btnSearchSetting"
        Me.btnSearchSetting.Location = New System.Drawing.Point(356, 68)
        Me.btnSearchSetting.Size = New System.Drawing.Size(90, 24)
        Me.grpSelect.Controls.Add(Me.btnSearchSetting)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(356, 96)
        Me.Button1.Size = New System.Drawing.Size(90, 24)
        Me.grpSelect.Controls.Add(Me.Button1)
        '
        'lblListCount
        '
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Location = New System.Drawing.Point(28, 152)
        Me.lblListCount.Size = New System.Drawing.Size(200, 18)
        Me.grpSelect.Controls.Add(Me.lblListCount)
        '
        'rdoInputIp
        '
        Me.rdoInputIp.Name = "rdoInputIp"
        Me.rdoInputIp.Location = New System.Drawing.Point(10, 174)
        Me.rdoInputIp.Size = New System.Drawing.Size(200, 20)
        Me.grpSelect.Controls.Add(Me.rdoInputIp)
        '
        'lblItem
        '
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Location = New System.Drawing.Point(28, 200)
        Me.lblItem.Size = New System.Drawing.Size(60, 18)
        Me.grpSelect.Controls.Add(Me.lblItem)
        '
        'cmbSelectOLDDevice
        '
        Me.cmbSelectOLDDevice.Name = "cmbSelectOLDDevice"
        Me.cmbSelectOLDDevice.Location = New System.Drawing.Point(90, 198)
        Me.cmbSelectOLDDevice.Size = New System.Drawing.Size(110, 21)
        Me.cmbSelectOLDDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.grpSelect.Controls.Add(Me.cmbSelectOLDDevice)
        '
        'txtIPAddr
        '
        Me.txtIPAddr.Name = "txtIPAddr"
        Me.txtIPAddr.Location = New System.Drawing.Point(210, 198)
        Me.txtIPAddr.Size = New System.Drawing.Size(138, 21)
        Me.grpSelect.Controls.Add(Me.txtIPAddr)
        '
        'lnkHelp
        '
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Location = New System.Drawing.Point(6, 14)
        Me.lnkHelp.Size = New System.Drawing.Size(80, 18)
        Me.pnlFooter.Controls.Add(Me.lnkHelp)
        '
        'btnBack
        '
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Location = New System.Drawing.Point(206, 10)
        Me.btnBack.Size = New System.Drawing.Size(80, 26)
        Me.pnlFooter.Controls.Add(Me.btnBack)
        '
        'btnNext
        '
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Location = New System.Drawing.Point(292, 10)
        Me.btnNext.Size = New System.Drawing.Size(80, 26)
        Me.pnlFooter.Controls.Add(Me.btnNext)
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Location = New System.Drawing.Point(378, 10)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        '
        'pnlFooter
        '
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Size = New System.Drawing.Size(468, 44)
        Me.Controls.Add(Me.pnlFooter)
        '
        'frmSelectDevice
        '
        Me.ClientSize = New System.Drawing.Size(468, 328)
        Me.Name = "frmSelectDevice"
        Me.grpSelect.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
