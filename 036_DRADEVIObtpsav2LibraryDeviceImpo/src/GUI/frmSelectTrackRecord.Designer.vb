Namespace GUI
Partial Class frmSelectTrackRecord
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnImport As System.Windows.Forms.Button
    Protected WithEvents btnBack As System.Windows.Forms.Button
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents lblSelectCount As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblItemDisplay As System.Windows.Forms.Label
    Friend WithEvents lblItemSelect As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lstRecord As System.Windows.Forms.ListView
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnUnselect As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSelect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnSelect As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectTrackRecord))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.lblSelectCount = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblItemDisplay = New System.Windows.Forms.Label()
        Me.lblItemSelect = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnUnselect = New System.Windows.Forms.Button()
        Me.lstRecord = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mnuContext = New System.Windows.Forms.ContextMenu()
        Me.mnuSelect = New System.Windows.Forms.MenuItem()
        Me.mnuUnSelect = New System.Windows.Forms.MenuItem()
        Me.pnlFooter.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFooter.Controls.Add(Me.lnkHelp)
        Me.pnlFooter.Controls.Add(Me.btnImport)
        Me.pnlFooter.Controls.Add(Me.btnBack)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 358)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(592, 48)
        Me.pnlFooter.TabIndex = 7
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(8, 15)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(96, 16)
        Me.lnkHelp.TabIndex = 0
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(352, 6)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(108, 38)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Tag = "02985"
        Me.btnImport.Text = "読込み(&I)..."
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnBack.Location = New System.Drawing.Point(240, 6)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(108, 38)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Tag = "02071"
        Me.btnBack.Text = "<戻る(&B)"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(476, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 38)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "キャンセル"
        '
        'lblListCount
        '
        Me.lblListCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCount.Location = New System.Drawing.Point(392, 40)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(48, 23)
        Me.lblListCount.TabIndex = 3
        Me.lblListCount.Tag = "02072"
        Me.lblListCount.Text = "0"
        Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSelectCount
        '
        Me.lblSelectCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectCount.Location = New System.Drawing.Point(256, 40)
        Me.lblSelectCount.Name = "lblSelectCount"
        Me.lblSelectCount.Size = New System.Drawing.Size(48, 23)
        Me.lblSelectCount.TabIndex = 1
        Me.lblSelectCount.Tag = "02072"
        Me.lblSelectCount.Text = "0"
        Me.lblSelectCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(584, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Tag = "30156"
        Me.lblTitle.Text = "取り込むデータをマウスで反転選択して、「選択」ボタンで選択して下さい。インポートボタンでリストにインポー" & _
        "トされます。"
        '
        'lblItemDisplay
        '
        Me.lblItemDisplay.Location = New System.Drawing.Point(444, 40)
        Me.lblItemDisplay.Name = "lblItemDisplay"
        Me.lblItemDisplay.Size = New System.Drawing.Size(80, 28)
        Me.lblItemDisplay.TabIndex = 4
        Me.lblItemDisplay.Tag = "02771"
        Me.lblItemDisplay.Text = "件表示"
        Me.lblItemDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemSelect
        '
        Me.lblItemSelect.Location = New System.Drawing.Point(308, 40)
        Me.lblItemSelect.Name = "lblItemSelect"
        Me.lblItemSelect.Size = New System.Drawing.Size(80, 28)
        Me.lblItemSelect.TabIndex = 2
        Me.lblItemSelect.Tag = "02770"
        Me.lblItemSelect.Text = "件選択"
        Me.lblItemSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.Panel1)
        Me.pnlBase.Controls.Add(Me.lstRecord)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBase.Location = New System.Drawing.Point(0, 70)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(592, 288)
        Me.pnlBase.TabIndex = 36
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSelect)
        Me.Panel1.Controls.Add(Me.btnUnselect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(440, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 288)
        Me.Panel1.TabIndex = 1
        '
        'btnSelect
        '
        Me.btnSelect.Image = CType(resources.GetObject("btnSelect.Image"), System.Drawing.Image)
        Me.btnSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect.Location = New System.Drawing.Point(4, 0)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(144, 29)
        Me.btnSelect.TabIndex = 8
        Me.btnSelect.Tag = "76187"
        Me.btnSelect.Text = "選択(&S)"
        '
        'btnUnselect
        '
        Me.btnUnselect.Image = CType(resources.GetObject("btnUnselect.Image"), System.Drawing.Image)
        Me.btnUnselect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnselect.Location = New System.Drawing.Point(4, 40)
        Me.btnUnselect.Name = "btnUnselect"
        Me.btnUnselect.Size = New System.Drawing.Size(144, 29)
        Me.btnUnselect.TabIndex = 7
        Me.btnUnselect.Tag = "02721"
        Me.btnUnselect.Text = "解除(&U)"
        '
        'lstRecord
        '
        Me.lstRecord.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstRecord.Location = New System.Drawing.Point(0, 0)
        Me.lstRecord.Name = "lstRecord"
        Me.lstRecord.Size = New System.Drawing.Size(440, 288)
        Me.lstRecord.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 28)
        Me.Label1.TabIndex = 37
        Me.Label1.Tag = "29314"
        Me.Label1.Text = "取込みデータ一覧"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuContext
        '
        Me.mnuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelect, Me.mnuUnSelect})
        '
        'mnuSelect
        '
        Me.mnuSelect.Index = 0
        Me.mnuSelect.Text = "選択"
        '
        'mnuUnSelect
        '
        Me.mnuUnSelect.Index = 1
        Me.mnuUnSelect.Text = "解除"
        '
        'frmSelectTrackRecord
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(592, 406)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItemDisplay)
        Me.Controls.Add(Me.lblItemSelect)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblSelectCount)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlBase)
        Me.Controls.Add(Me.pnlFooter)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_deviceImport.html#read")
        Me.Name = "frmSelectTrackRecord"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "装置から読みこみ"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
