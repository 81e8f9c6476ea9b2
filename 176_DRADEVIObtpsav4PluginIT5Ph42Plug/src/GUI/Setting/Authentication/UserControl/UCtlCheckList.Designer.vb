Namespace GUI.Setting.Authentication.UserControl
    Partial Class UCtlCheckList
        Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナで生成されたコードz "

        'フォームがコンポーネントのクリーンな一覧を消去するために dispose をオーバーライドします。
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

        Friend WithEvents clbList As System.Windows.Forms.CheckedListBox

        '注意: 以下のプロシージャは Windows フォーム デザイナで必要です.W
        'Windows フォーム デザイナを使用して変更できます.W
        'コード エディタを使って変更しないでください.W
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.clbList = New System.Windows.Forms.CheckedListBox
            Me.SuspendLayout()
            '
            'clbList
            '
            Me.clbList.CheckOnClick = True
            Me.clbList.Dock = System.Windows.Forms.DockStyle.Fill
            Me.clbList.Items.AddRange(New Object() {"カラー印字許可", _
                                                    "モノクロ印字許可"})
            Me.clbList.Location = New System.Drawing.Point(0, 0)
            Me.clbList.Name = "clbList"
            Me.clbList.Size = New System.Drawing.Size(150, 144)
            Me.clbList.TabIndex = 0
            '
            'UCtlCheckList
            '
            Me.Controls.Add(Me.clbList)
            Me.Name = "UCtlCheckList"
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
