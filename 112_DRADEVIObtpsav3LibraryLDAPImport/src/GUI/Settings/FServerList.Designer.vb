Namespace GUI.Settings
Partial Friend Class FServerList

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents grpDirectory_Acs As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents btnOK_Acs As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnEdit_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnNew_AcsD As System.Windows.Forms.Button
    Friend WithEvents mnuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEdit_Add As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents lstDirectory As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FServerList))
        Me.lstDirectory = New System.Windows.Forms.ListView
        Me.grpDirectory_Acs = New System.Windows.Forms.GroupBox
        Me.btnDelete_Acs = New System.Windows.Forms.Button
        Me.btnEdit_AcsD = New System.Windows.Forms.Button
        Me.btnNew_AcsD = New System.Windows.Forms.Button
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnOK_Acs = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.mnuEdit = New System.Windows.Forms.ContextMenu
        Me.mnuEdit_Add = New System.Windows.Forms.MenuItem
        Me.mnuEdit_Edit = New System.Windows.Forms.MenuItem
        Me.mnuEdit_Delete = New System.Windows.Forms.MenuItem
        Me.grpDirectory_Acs.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDirectory
        '
        Me.lstDirectory.Location = New System.Drawing.Point(8, 20)
        Me.lstDirectory.Name = "lstDirectory"
        Me.lstDirectory.Size = New System.Drawing.Size(416, 324)
        Me.lstDirectory.TabIndex = 0
        '
        'grpDirectory_Acs
        '
        Me.grpDirectory_Acs.Controls.Add(Me.btnDelete_Acs)
        Me.grpDirectory_Acs.Controls.Add(Me.btnEdit_AcsD)
        Me.grpDirectory_Acs.Controls.Add(Me.btnNew_AcsD)
        Me.grpDirectory_Acs.Controls.Add(Me.lstDirectory)
        Me.grpDirectory_Acs.Location = New System.Drawing.Point(8, 8)
        Me.grpDirectory_Acs.Name = "grpDirectory_Acs"
        Me.grpDirectory_Acs.Size = New System.Drawing.Size(580, 352)
        Me.grpDirectory_Acs.TabIndex = 0
        Me.grpDirectory_Acs.TabStop = False
        Me.grpDirectory_Acs.Text = "ディレクトリ(&R)"
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.AllowDrop = True
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.Location = New System.Drawing.Point(429, 91)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_Acs.TabIndex = 3
        Me.btnDelete_Acs.Tag = ""
        Me.btnDelete_Acs.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.btnDelete_Acs, "ToolTip")
        '
        'btnEdit_AcsD
        '
        Me.btnEdit_AcsD.Image = CType(resources.GetObject("btnEdit_AcsD.Image"), System.Drawing.Image)
        Me.btnEdit_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_AcsD.Location = New System.Drawing.Point(429, 56)
        Me.btnEdit_AcsD.Name = "btnEdit_AcsD"
        Me.btnEdit_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_AcsD.TabIndex = 2
        Me.btnEdit_AcsD.Tag = ""
        Me.btnEdit_AcsD.Text = "修正"
        Me.ToolTip1.SetToolTip(Me.btnEdit_AcsD, "ToolTip")
        '
        'btnNew_AcsD
        '
        Me.btnNew_AcsD.Image = CType(resources.GetObject("btnNew_AcsD.Image"), System.Drawing.Image)
        Me.btnNew_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew_AcsD.Location = New System.Drawing.Point(429, 21)
        Me.btnNew_AcsD.Name = "btnNew_AcsD"
        Me.btnNew_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnNew_AcsD.TabIndex = 1
        Me.btnNew_AcsD.Tag = ""
        Me.btnNew_AcsD.Text = "追加"
        Me.ToolTip1.SetToolTip(Me.btnNew_AcsD, "ToolTip")
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(7, 381)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = ""
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK_Acs
        '
        Me.btnOK_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK_Acs.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK_Acs.Location = New System.Drawing.Point(477, 374)
        Me.btnOK_Acs.Name = "btnOK_Acs"
        Me.btnOK_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnOK_Acs.TabIndex = 1
        Me.btnOK_Acs.Tag = ""
        Me.btnOK_Acs.Text = "閉じる"
        Me.ToolTip1.SetToolTip(Me.btnOK_Acs, "ToolTip")
        '
        'mnuEdit
        '
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEdit_Add, Me.mnuEdit_Edit, Me.mnuEdit_Delete})
        '
        'mnuEdit_Add
        '
        Me.mnuEdit_Add.Index = 0
        Me.mnuEdit_Add.Text = "追加"
        '
        'mnuEdit_Edit
        '
        Me.mnuEdit_Edit.Index = 1
        Me.mnuEdit_Edit.Text = "修正"
        '
        'mnuEdit_Delete
        '
        Me.mnuEdit_Delete.Index = 2
        Me.mnuEdit_Delete.Text = "削除"
        '
        'FServerList
        '
        Me.AcceptButton = Me.btnEdit_AcsD
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnOK_Acs
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.grpDirectory_Acs)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnOK_Acs)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_LDAP.html")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FServerList"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAPディレクトリ一覧"
        Me.grpDirectory_Acs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
