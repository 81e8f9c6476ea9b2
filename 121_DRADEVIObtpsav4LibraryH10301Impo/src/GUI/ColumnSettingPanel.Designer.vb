Imports System.Windows.Forms

Namespace GUI
    Partial Public Class ColumnSettingPanel
        Inherits System.Windows.Forms.UserControl

        'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Windows フォーム デザイナで必要です。
        Private components As System.ComponentModel.IContainer

        Friend WithEvents pnlItemSetting As System.Windows.Forms.Panel
        Friend WithEvents lblItems_Acs As System.Windows.Forms.Label
        Friend WithEvents lblColumns_Acs As System.Windows.Forms.Label
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents btnReSet_Acs As System.Windows.Forms.Button
        Friend WithEvents btnSet_Acs As System.Windows.Forms.Button
        Friend WithEvents lstColumns As System.Windows.Forms.ListView
        Friend WithEvents lstItems As System.Windows.Forms.ListView
        Friend WithEvents lstData As System.Windows.Forms.ListView

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ColumnSettingPanel))
            Me.btnReSet_Acs = New System.Windows.Forms.Button()
            Me.btnSet_Acs = New System.Windows.Forms.Button()
            Me.pnlItemSetting = New System.Windows.Forms.Panel()
            Me.lblItems_Acs = New System.Windows.Forms.Label()
            Me.lblColumns_Acs = New System.Windows.Forms.Label()
            Me.lblTitle = New System.Windows.Forms.Label()
            Me.lstColumns = New System.Windows.Forms.ListView()
            Me.lstItems = New System.Windows.Forms.ListView()
            Me.lstData = New System.Windows.Forms.ListView()
            Me.pnlItemSetting.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnReSet_Acs
            '
            Me.btnReSet_Acs.Image = CType(resources.GetObject("btnReSet_Acs.Image"), System.Drawing.Image)
            Me.btnReSet_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnReSet_Acs.Location = New System.Drawing.Point(277, 143)
            Me.btnReSet_Acs.Name = "btnReSet_Acs"
            Me.btnReSet_Acs.Size = New System.Drawing.Size(144, 29)
            Me.btnReSet_Acs.TabIndex = 2
            Me.btnReSet_Acs.Tag = ""
            Me.btnReSet_Acs.Text = "解除"
            '
            'btnSet_Acs
            '
            Me.btnSet_Acs.Image = CType(resources.GetObject("btnSet_Acs.Image"), System.Drawing.Image)
            Me.btnSet_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnSet_Acs.Location = New System.Drawing.Point(277, 68)
            Me.btnSet_Acs.Name = "btnSet_Acs"
            Me.btnSet_Acs.Size = New System.Drawing.Size(144, 29)
            Me.btnSet_Acs.TabIndex = 1
            Me.btnSet_Acs.Tag = ""
            Me.btnSet_Acs.Text = "<< 設定"
            '
            'pnlItemSetting
            '
            Me.pnlItemSetting.Controls.Add(Me.lblItems_Acs)
            Me.pnlItemSetting.Controls.Add(Me.lblColumns_Acs)
            Me.pnlItemSetting.Controls.Add(Me.lblTitle)
            Me.pnlItemSetting.Controls.Add(Me.btnReSet_Acs)
            Me.pnlItemSetting.Controls.Add(Me.btnSet_Acs)
            Me.pnlItemSetting.Controls.Add(Me.lstColumns)
            Me.pnlItemSetting.Controls.Add(Me.lstItems)
            Me.pnlItemSetting.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnlItemSetting.Location = New System.Drawing.Point(0, 0)
            Me.pnlItemSetting.Name = "pnlItemSetting"
            Me.pnlItemSetting.Size = New System.Drawing.Size(594, 176)
            Me.pnlItemSetting.TabIndex = 1
            '
            'lblItems_Acs
            '
            Me.lblItems_Acs.Location = New System.Drawing.Point(428, 50)
            Me.lblItems_Acs.Name = "lblItems_Acs"
            Me.lblItems_Acs.Size = New System.Drawing.Size(160, 16)
            Me.lblItems_Acs.TabIndex = 3
            Me.lblItems_Acs.Tag = ""
            Me.lblItems_Acs.Text = "読込みフィールド一覧"
            '
            'lblColumns_Acs
            '
            Me.lblColumns_Acs.Location = New System.Drawing.Point(6, 50)
            Me.lblColumns_Acs.Name = "lblColumns_Acs"
            Me.lblColumns_Acs.Size = New System.Drawing.Size(266, 16)
            Me.lblColumns_Acs.TabIndex = 5
            Me.lblColumns_Acs.Tag = ""
            Me.lblColumns_Acs.Text = "読込みフィールドの割当"
            '
            'lblTitle
            '
            Me.lblTitle.Location = New System.Drawing.Point(8, 8)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(580, 36)
            Me.lblTitle.TabIndex = 0
            Me.lblTitle.Text = "ファイル内の各列をインポート先項目に割り当てます。列を左側のリストから選択し、イ" & _
                "ンポート先項目を右のリスト列ごとに設定してください。"
            '
            'lstColumns
            '
            Me.lstColumns.BackColor = System.Drawing.SystemColors.Window
            Me.lstColumns.Location = New System.Drawing.Point(4, 66)
            Me.lstColumns.Name = "lstColumns"
            Me.lstColumns.Size = New System.Drawing.Size(268, 106)
            Me.lstColumns.TabIndex = 6
            '
            'lstItems
            '
            Me.lstItems.Location = New System.Drawing.Point(426, 66)
            Me.lstItems.Name = "lstItems"
            Me.lstItems.Size = New System.Drawing.Size(160, 106)
            Me.lstItems.TabIndex = 4
            '
            'lstData
            '
            Me.lstData.Location = New System.Drawing.Point(3, 181)
            Me.lstData.Name = "lstData"
            Me.lstData.Size = New System.Drawing.Size(583, 181)
            Me.lstData.TabIndex = 2
            '
            'ColumnSettingPanel
            '
            Me.Controls.Add(Me.lstData)
            Me.Controls.Add(Me.pnlItemSetting)
            Me.Name = "ColumnSettingPanel"
            Me.Size = New System.Drawing.Size(594, 367)
            Me.pnlItemSetting.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
