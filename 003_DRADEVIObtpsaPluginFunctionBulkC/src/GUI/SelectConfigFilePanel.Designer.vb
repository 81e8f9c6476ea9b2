Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectConfigFilePanel
    Inherits System.Windows.Forms.UserControl

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblConfigFileName = New System.Windows.Forms.Label()
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.txtFilePath2 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblConfigFileName
        '
        Me.lblConfigFileName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblConfigFileName.Location = New System.Drawing.Point(5, 32)
        Me.lblConfigFileName.Name = "lblConfigFileName"
        Me.lblConfigFileName.Size = New System.Drawing.Size(74, 31)
        Me.lblConfigFileName.TabIndex = 12
        Me.lblConfigFileName.Text = "ファイル名(&A):"
        Me.lblConfigFileName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSelect_Acs
        '
        Me.btnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelect_Acs.Location = New System.Drawing.Point(411, 63)
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.btnSelect_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnSelect_Acs.TabIndex = 13
        Me.btnSelect_Acs.Text = "参照(&S)"
        '
        'txtFilePath2
        '
        Me.txtFilePath2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilePath2.Enabled = False
        Me.txtFilePath2.Location = New System.Drawing.Point(85, 38)
        Me.txtFilePath2.Name = "txtFilePath2"
        Me.txtFilePath2.Size = New System.Drawing.Size(476, 19)
        Me.txtFilePath2.TabIndex = 14
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SelectConfigFilePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.txtFilePath2)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.lblConfigFileName)
        Me.Name = "SelectConfigFilePanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConfigFileName As System.Windows.Forms.Label
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents txtFilePath2 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
