Namespace GUI.AbbrUser
Partial Class FSearchAbbrUser
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDirectories As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSearcher As System.Windows.Forms.Panel
    Friend WithEvents cmbFilterItem03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterItem02 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterItem01 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterCondition03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterCondition02 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterCondition01 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterItem04 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterCondition04 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterItem05 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilterCondition05 As System.Windows.Forms.ComboBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblDirectories_Acs As System.Windows.Forms.Label
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSearch_Acs As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpSelectFilter_Acs As System.Windows.Forms.GroupBox
    Friend WithEvents txtFilterValue05 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterValue04 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterValue03 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterValue02 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterValue01 As System.Windows.Forms.TextBox
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents lstData As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FSearchAbbrUser))
        Me.btnSetting_AcsD = New System.Windows.Forms.Button
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.grpSelectFilter_Acs = New System.Windows.Forms.GroupBox
        Me.cmbFilterItem05 = New System.Windows.Forms.ComboBox
        Me.txtFilterValue05 = New System.Windows.Forms.TextBox
        Me.cmbFilterCondition05 = New System.Windows.Forms.ComboBox
        Me.cmbFilterItem04 = New System.Windows.Forms.ComboBox
        Me.txtFilterValue04 = New System.Windows.Forms.TextBox
        Me.cmbFilterCondition04 = New System.Windows.Forms.ComboBox
        Me.cmbFilterItem03 = New System.Windows.Forms.ComboBox
        Me.cmbFilterItem02 = New System.Windows.Forms.ComboBox
        Me.cmbFilterItem01 = New System.Windows.Forms.ComboBox
        Me.txtFilterValue03 = New System.Windows.Forms.TextBox
        Me.txtFilterValue02 = New System.Windows.Forms.TextBox
        Me.txtFilterValue01 = New System.Windows.Forms.TextBox
        Me.cmbFilterCondition03 = New System.Windows.Forms.ComboBox
        Me.cmbFilterCondition02 = New System.Windows.Forms.ComboBox
        Me.cmbFilterCondition01 = New System.Windows.Forms.ComboBox
        Me.cmbDirectories = New System.Windows.Forms.ComboBox
        Me.lblDirectories_Acs = New System.Windows.Forms.Label
        Me.pnlSearcher = New System.Windows.Forms.Panel
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lstData = New System.Windows.Forms.ListView
        Me.btnSearch_Acs = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpFilter.SuspendLayout()
        Me.grpSelectFilter_Acs.SuspendLayout()
        Me.pnlSearcher.SuspendLayout()
        Me.pnlWizardBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSetting_AcsD
        '
        Me.btnSetting_AcsD.Location = New System.Drawing.Point(271, 42)
        Me.btnSetting_AcsD.Name = "btnSetting_AcsD"
        Me.btnSetting_AcsD.Size = New System.Drawing.Size(300, 23)
        Me.btnSetting_AcsD.TabIndex = 2
        Me.btnSetting_AcsD.Tag = ""
        Me.btnSetting_AcsD.Text = "LDAP 設定"
        Me.ToolTip1.SetToolTip(Me.btnSetting_AcsD, "ToolTip")
        '
        'grpFilter
        '
        Me.grpFilter.Controls.Add(Me.grpSelectFilter_Acs)
        Me.grpFilter.Controls.Add(Me.cmbDirectories)
        Me.grpFilter.Controls.Add(Me.lblDirectories_Acs)
        Me.grpFilter.Controls.Add(Me.btnSetting_AcsD)
        Me.grpFilter.Location = New System.Drawing.Point(8, 5)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(580, 219)
        Me.grpFilter.TabIndex = 0
        Me.grpFilter.TabStop = False
        Me.grpFilter.Tag = ""
        Me.grpFilter.Text = "検索"
        '
        'grpSelectFilter_Acs
        '
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterItem05)
        Me.grpSelectFilter_Acs.Controls.Add(Me.txtFilterValue05)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterCondition05)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterItem04)
        Me.grpSelectFilter_Acs.Controls.Add(Me.txtFilterValue04)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterCondition04)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterItem03)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterItem02)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterItem01)
        Me.grpSelectFilter_Acs.Controls.Add(Me.txtFilterValue03)
        Me.grpSelectFilter_Acs.Controls.Add(Me.txtFilterValue02)
        Me.grpSelectFilter_Acs.Controls.Add(Me.txtFilterValue01)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterCondition03)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterCondition02)
        Me.grpSelectFilter_Acs.Controls.Add(Me.cmbFilterCondition01)
        Me.grpSelectFilter_Acs.Location = New System.Drawing.Point(8, 68)
        Me.grpSelectFilter_Acs.Name = "grpSelectFilter_Acs"
        Me.grpSelectFilter_Acs.Size = New System.Drawing.Size(564, 143)
        Me.grpSelectFilter_Acs.TabIndex = 3
        Me.grpSelectFilter_Acs.TabStop = False
        Me.grpSelectFilter_Acs.Tag = ""
        Me.grpSelectFilter_Acs.Text = "条件設定"
        '
        'cmbFilterItem05
        '
        Me.cmbFilterItem05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterItem05.Location = New System.Drawing.Point(10, 116)
        Me.cmbFilterItem05.Name = "cmbFilterItem05"
        Me.cmbFilterItem05.Size = New System.Drawing.Size(244, 20)
        Me.cmbFilterItem05.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cmbFilterItem05, "ToolTip")
        '
        'txtFilterValue05
        '
        Me.txtFilterValue05.Location = New System.Drawing.Point(397, 116)
        Me.txtFilterValue05.MaxLength = 30
        Me.txtFilterValue05.Name = "txtFilterValue05"
        Me.txtFilterValue05.Size = New System.Drawing.Size(156, 19)
        Me.txtFilterValue05.TabIndex = 14
        Me.txtFilterValue05.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFilterValue05, "ToolTip")
        '
        'cmbFilterCondition05
        '
        Me.cmbFilterCondition05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterCondition05.Location = New System.Drawing.Point(262, 116)
        Me.cmbFilterCondition05.Name = "cmbFilterCondition05"
        Me.cmbFilterCondition05.Size = New System.Drawing.Size(128, 20)
        Me.cmbFilterCondition05.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmbFilterCondition05, "ToolTip")
        '
        'cmbFilterItem04
        '
        Me.cmbFilterItem04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterItem04.Location = New System.Drawing.Point(10, 92)
        Me.cmbFilterItem04.Name = "cmbFilterItem04"
        Me.cmbFilterItem04.Size = New System.Drawing.Size(244, 20)
        Me.cmbFilterItem04.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmbFilterItem04, "ToolTip")
        '
        'txtFilterValue04
        '
        Me.txtFilterValue04.Location = New System.Drawing.Point(397, 92)
        Me.txtFilterValue04.MaxLength = 30
        Me.txtFilterValue04.Name = "txtFilterValue04"
        Me.txtFilterValue04.Size = New System.Drawing.Size(156, 19)
        Me.txtFilterValue04.TabIndex = 11
        Me.txtFilterValue04.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFilterValue04, "ToolTip")
        '
        'cmbFilterCondition04
        '
        Me.cmbFilterCondition04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterCondition04.Location = New System.Drawing.Point(262, 92)
        Me.cmbFilterCondition04.Name = "cmbFilterCondition04"
        Me.cmbFilterCondition04.Size = New System.Drawing.Size(128, 20)
        Me.cmbFilterCondition04.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cmbFilterCondition04, "ToolTip")
        '
        'cmbFilterItem03
        '
        Me.cmbFilterItem03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterItem03.Location = New System.Drawing.Point(10, 68)
        Me.cmbFilterItem03.Name = "cmbFilterItem03"
        Me.cmbFilterItem03.Size = New System.Drawing.Size(244, 20)
        Me.cmbFilterItem03.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbFilterItem03, "ToolTip")
        '
        'cmbFilterItem02
        '
        Me.cmbFilterItem02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterItem02.Location = New System.Drawing.Point(10, 44)
        Me.cmbFilterItem02.Name = "cmbFilterItem02"
        Me.cmbFilterItem02.Size = New System.Drawing.Size(244, 20)
        Me.cmbFilterItem02.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbFilterItem02, "ToolTip")
        '
        'cmbFilterItem01
        '
        Me.cmbFilterItem01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterItem01.Location = New System.Drawing.Point(10, 20)
        Me.cmbFilterItem01.Name = "cmbFilterItem01"
        Me.cmbFilterItem01.Size = New System.Drawing.Size(244, 20)
        Me.cmbFilterItem01.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbFilterItem01, "ToolTip")
        '
        'txtFilterValue03
        '
        Me.txtFilterValue03.Location = New System.Drawing.Point(397, 70)
        Me.txtFilterValue03.MaxLength = 30
        Me.txtFilterValue03.Name = "txtFilterValue03"
        Me.txtFilterValue03.Size = New System.Drawing.Size(156, 19)
        Me.txtFilterValue03.TabIndex = 8
        Me.txtFilterValue03.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFilterValue03, "ToolTip")
        '
        'txtFilterValue02
        '
        Me.txtFilterValue02.Location = New System.Drawing.Point(397, 45)
        Me.txtFilterValue02.MaxLength = 30
        Me.txtFilterValue02.Name = "txtFilterValue02"
        Me.txtFilterValue02.Size = New System.Drawing.Size(156, 19)
        Me.txtFilterValue02.TabIndex = 5
        Me.txtFilterValue02.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFilterValue02, "ToolTip")
        '
        'txtFilterValue01
        '
        Me.txtFilterValue01.Location = New System.Drawing.Point(397, 20)
        Me.txtFilterValue01.MaxLength = 30
        Me.txtFilterValue01.Name = "txtFilterValue01"
        Me.txtFilterValue01.Size = New System.Drawing.Size(156, 19)
        Me.txtFilterValue01.TabIndex = 2
        Me.txtFilterValue01.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFilterValue01, "ToolTip")
        '
        'cmbFilterCondition03
        '
        Me.cmbFilterCondition03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterCondition03.Location = New System.Drawing.Point(262, 70)
        Me.cmbFilterCondition03.Name = "cmbFilterCondition03"
        Me.cmbFilterCondition03.Size = New System.Drawing.Size(128, 20)
        Me.cmbFilterCondition03.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbFilterCondition03, "ToolTip")
        '
        'cmbFilterCondition02
        '
        Me.cmbFilterCondition02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterCondition02.Location = New System.Drawing.Point(262, 45)
        Me.cmbFilterCondition02.Name = "cmbFilterCondition02"
        Me.cmbFilterCondition02.Size = New System.Drawing.Size(128, 20)
        Me.cmbFilterCondition02.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbFilterCondition02, "ToolTip")
        '
        'cmbFilterCondition01
        '
        Me.cmbFilterCondition01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterCondition01.Location = New System.Drawing.Point(262, 20)
        Me.cmbFilterCondition01.Name = "cmbFilterCondition01"
        Me.cmbFilterCondition01.Size = New System.Drawing.Size(128, 20)
        Me.cmbFilterCondition01.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbFilterCondition01, "ToolTip")
        '
        'cmbDirectories
        '
        Me.cmbDirectories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectories.DropDownWidth = 280
        Me.cmbDirectories.Location = New System.Drawing.Point(270, 17)
        Me.cmbDirectories.Name = "cmbDirectories"
        Me.cmbDirectories.Size = New System.Drawing.Size(302, 20)
        Me.cmbDirectories.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDirectories, "ToolTip")
        '
        'lblDirectories_Acs
        '
        Me.lblDirectories_Acs.Location = New System.Drawing.Point(11, 18)
        Me.lblDirectories_Acs.Name = "lblDirectories_Acs"
        Me.lblDirectories_Acs.Size = New System.Drawing.Size(253, 45)
        Me.lblDirectories_Acs.TabIndex = 0
        Me.lblDirectories_Acs.Tag = "02145"
        Me.lblDirectories_Acs.Text = "ディレクトリ名称"
        '
        'pnlSearcher
        '
        Me.pnlSearcher.Controls.Add(Me.grpFilter)
        Me.pnlSearcher.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearcher.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearcher.Name = "pnlSearcher"
        Me.pnlSearcher.Size = New System.Drawing.Size(594, 228)
        Me.pnlSearcher.TabIndex = 0
        '
        'pnlWizardBottom
        '
        Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
        Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnNext_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
        Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 360)
        Me.pnlWizardBottom.Name = "pnlWizardBottom"
        Me.pnlWizardBottom.Size = New System.Drawing.Size(594, 48)
        Me.pnlWizardBottom.TabIndex = 3
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = ""
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnBack_Acs.Location = New System.Drawing.Point(242, 12)
        Me.btnBack_Acs.Name = "btnBack_Acs"
        Me.btnBack_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnBack_Acs.TabIndex = 2
        Me.btnBack_Acs.Tag = ""
        Me.btnBack_Acs.Text = "<戻る"
        Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "ToolTip")
        '
        'btnNext_Acs
        '
        Me.btnNext_Acs.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnNext_Acs.Enabled = False
        Me.btnNext_Acs.Location = New System.Drawing.Point(350, 12)
        Me.btnNext_Acs.Name = "btnNext_Acs"
        Me.btnNext_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnNext_Acs.TabIndex = 0
        Me.btnNext_Acs.Tag = ""
        Me.btnNext_Acs.Text = "次へ>"
        Me.ToolTip1.SetToolTip(Me.btnNext_Acs, "ToolTip")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(474, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'lstData
        '
        Me.lstData.Location = New System.Drawing.Point(7, 232)
        Me.lstData.Name = "lstData"
        Me.lstData.Size = New System.Drawing.Size(433, 120)
        Me.lstData.TabIndex = 1
        '
        'btnSearch_Acs
        '
        Me.btnSearch_Acs.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnSearch_Acs.Image = CType(resources.GetObject("btnSearch_Acs.Image"), System.Drawing.Image)
        Me.btnSearch_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch_Acs.Location = New System.Drawing.Point(444, 232)
        Me.btnSearch_Acs.Name = "btnSearch_Acs"
        Me.btnSearch_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnSearch_Acs.TabIndex = 2
        Me.btnSearch_Acs.Tag = ""
        Me.btnSearch_Acs.Text = "検索"
        Me.ToolTip1.SetToolTip(Me.btnSearch_Acs, "ToolTip")
        '
        'FSearchAbbrUser
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.btnSearch_Acs)
        Me.Controls.Add(Me.lstData)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.Controls.Add(Me.pnlSearcher)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_ldapImport.html#Search")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSearchAbbrUser"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAPディレクトリからの検索　ウィザード　2/3"
        Me.grpFilter.ResumeLayout(False)
        Me.grpSelectFilter_Acs.ResumeLayout(False)
        Me.pnlSearcher.ResumeLayout(False)
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
