Namespace Library.CommonForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSelectCertType
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpCertType = New System.Windows.Forms.GroupBox
        Me.rdoRemotePanelIntermediate = New System.Windows.Forms.RadioButton
        Me.rdoRemotePanelRoot = New System.Windows.Forms.RadioButton
        Me.rdoUntrusted = New System.Windows.Forms.RadioButton
        Me.rdoEntity = New System.Windows.Forms.RadioButton
        Me.rdoIntermediate = New System.Windows.Forms.RadioButton
        Me.rdoRoot = New System.Windows.Forms.RadioButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpCertType.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(216, 230)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(246, 39)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(7, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(108, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(130, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(108, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lnkHelp.Location = New System.Drawing.Point(13, 249)
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, True)
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 11
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)              "
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "ヘルプを表示します。")
        '
        'grpCertType
        '
        Me.grpCertType.Controls.Add(Me.rdoRemotePanelIntermediate)
        Me.grpCertType.Controls.Add(Me.rdoRemotePanelRoot)
        Me.grpCertType.Controls.Add(Me.rdoUntrusted)
        Me.grpCertType.Controls.Add(Me.rdoEntity)
        Me.grpCertType.Controls.Add(Me.rdoIntermediate)
        Me.grpCertType.Controls.Add(Me.rdoRoot)
        Me.grpCertType.Location = New System.Drawing.Point(12, 12)
        Me.grpCertType.Name = "grpCertType"
        Me.grpCertType.Size = New System.Drawing.Size(441, 212)
        Me.grpCertType.TabIndex = 12
        Me.grpCertType.TabStop = False
        Me.grpCertType.Text = "証明書種類"
        '
        'rdoRemotePanelIntermediate
        '
        Me.rdoRemotePanelIntermediate.Enabled = False
        Me.rdoRemotePanelIntermediate.Location = New System.Drawing.Point(30, 172)
        Me.rdoRemotePanelIntermediate.Name = "rdoRemotePanelIntermediate"
        Me.rdoRemotePanelIntermediate.Size = New System.Drawing.Size(405, 25)
        Me.rdoRemotePanelIntermediate.TabIndex = 5
        Me.rdoRemotePanelIntermediate.Text = "リモートパネルの信頼する中間証明書"
        Me.rdoRemotePanelIntermediate.UseVisualStyleBackColor = True
        Me.rdoRemotePanelIntermediate.Visible = False
        '
        'rdoRemotePanelRoot
        '
        Me.rdoRemotePanelRoot.Enabled = False
        Me.rdoRemotePanelRoot.Location = New System.Drawing.Point(30, 141)
        Me.rdoRemotePanelRoot.Name = "rdoRemotePanelRoot"
        Me.rdoRemotePanelRoot.Size = New System.Drawing.Size(405, 25)
        Me.rdoRemotePanelRoot.TabIndex = 4
        Me.rdoRemotePanelRoot.Text = "リモートパネルの信頼するルート証明書"
        Me.rdoRemotePanelRoot.UseVisualStyleBackColor = True
        Me.rdoRemotePanelRoot.Visible = False
        '
        'rdoUntrusted
        '
        Me.rdoUntrusted.Location = New System.Drawing.Point(30, 111)
        Me.rdoUntrusted.Name = "rdoUntrusted"
        Me.rdoUntrusted.Size = New System.Drawing.Size(405, 24)
        Me.rdoUntrusted.TabIndex = 3
        Me.rdoUntrusted.Text = "信頼しない証明書"
        Me.rdoUntrusted.UseVisualStyleBackColor = True
        '
        'rdoEntity
        '
        Me.rdoEntity.Location = New System.Drawing.Point(30, 80)
        Me.rdoEntity.Name = "rdoEntity"
        Me.rdoEntity.Size = New System.Drawing.Size(405, 25)
        Me.rdoEntity.TabIndex = 2
        Me.rdoEntity.Text = "信頼するEE（End Entity）の証明書"
        Me.rdoEntity.UseVisualStyleBackColor = True
        '
        'rdoIntermediate
        '
        Me.rdoIntermediate.Location = New System.Drawing.Point(30, 49)
        Me.rdoIntermediate.Name = "rdoIntermediate"
        Me.rdoIntermediate.Size = New System.Drawing.Size(405, 25)
        Me.rdoIntermediate.TabIndex = 1
        Me.rdoIntermediate.Text = "信頼するCAの中間証明書"
        Me.rdoIntermediate.UseVisualStyleBackColor = True
        '
        'rdoRoot
        '
        Me.rdoRoot.Checked = True
        Me.rdoRoot.Location = New System.Drawing.Point(30, 18)
        Me.rdoRoot.Name = "rdoRoot"
        Me.rdoRoot.Size = New System.Drawing.Size(405, 25)
        Me.rdoRoot.TabIndex = 0
        Me.rdoRoot.TabStop = True
        Me.rdoRoot.Text = "信頼するCAのルート証明書"
        Me.rdoRoot.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FSelectCertType
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(465, 277)
        Me.Controls.Add(Me.grpCertType)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/CertificateMaintenance.html#Multi3Add")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSelectCertType"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "証明書種類選択"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpCertType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpCertType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUntrusted As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEntity As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIntermediate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRoot As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents rdoRemotePanelIntermediate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRemotePanelRoot As System.Windows.Forms.RadioButton

End Class
End Namespace
