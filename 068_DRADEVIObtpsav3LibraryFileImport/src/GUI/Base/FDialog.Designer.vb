Namespace GUI.Base
	Partial Class FDialog
		Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナによって生成されたコード "

		'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
			Me.ClientSize = New System.Drawing.Size(292, 266)
			Me.Name = "FDialog"
			Me.Text = "FDialog"

		End Sub

#End Region

	End Class
End Namespace
