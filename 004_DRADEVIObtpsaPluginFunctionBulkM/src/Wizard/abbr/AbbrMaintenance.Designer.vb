Namespace Wizard.abbr
Partial Class AbbrMaintenance
	Inherits System.Windows.Forms.UserControl

	'ユーザーコントロールの残りの部分をクリーンアップするために、Dispose をオーバーライドします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	'ToolTip用コンポーネント生成
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents lblListCount As System.Windows.Forms.Label
	Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
	Friend WithEvents btnEdit_Acs As System.Windows.Forms.Button
	Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
	Friend WithEvents btnAppend_Acs As System.Windows.Forms.Button
	Friend WithEvents btnCopyAppend_Acs As System.Windows.Forms.Button
	Friend WithEvents btnUndo_Acs As System.Windows.Forms.Button
	Friend WithEvents imgSendMode As System.Windows.Forms.ImageList
	Friend WithEvents lblAbbrList As System.Windows.Forms.Label
	Friend WithEvents btnImportFromFile_Acs As System.Windows.Forms.Button
	Friend WithEvents ctmDataEdit As System.Windows.Forms.ContextMenu
	Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
	Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
	Friend WithEvents ctmUndo As System.Windows.Forms.MenuItem
	Friend WithEvents ctmFileImport As System.Windows.Forms.MenuItem
	Friend WithEvents ctmAppendFromCopy As System.Windows.Forms.MenuItem
	Friend WithEvents ctmAppend As System.Windows.Forms.MenuItem

#Region "Windows フォーム デザイナで必要です。"
	'注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AbbrMaintenance))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnEdit_Acs = New System.Windows.Forms.Button()
		Me.btnDelete_Acs = New System.Windows.Forms.Button()
		Me.btnAppend_Acs = New System.Windows.Forms.Button()
		Me.btnCopyAppend_Acs = New System.Windows.Forms.Button()
		Me.btnUndo_Acs = New System.Windows.Forms.Button()
		Me.btnImportFromFile_Acs = New System.Windows.Forms.Button()
		Me.ltvDeviceList = New System.Windows.Forms.ListView()
		Me.ctmDataEdit = New System.Windows.Forms.ContextMenu()
		Me.ctmEdit = New System.Windows.Forms.MenuItem()
		Me.ctmDelete = New System.Windows.Forms.MenuItem()
		Me.ctmAppend = New System.Windows.Forms.MenuItem()
		Me.ctmAppendFromCopy = New System.Windows.Forms.MenuItem()
		Me.ctmUndo = New System.Windows.Forms.MenuItem()
		Me.ctmFileImport = New System.Windows.Forms.MenuItem()
		Me.lblAbbrList = New System.Windows.Forms.Label()
		Me.lblListCount = New System.Windows.Forms.Label()
		Me.imgSendMode = New System.Windows.Forms.ImageList(Me.components)
		Me.SuspendLayout()
		'
		'btnEdit_Acs
		'
		resources.ApplyResources(Me.btnEdit_Acs, "btnEdit_Acs")
		Me.btnEdit_Acs.Name = "btnEdit_Acs"
		Me.ToolTip1.SetToolTip(Me.btnEdit_Acs, resources.GetString("btnEdit_Acs.ToolTip"))
		'
		'btnDelete_Acs
		'
		resources.ApplyResources(Me.btnDelete_Acs, "btnDelete_Acs")
		Me.btnDelete_Acs.Name = "btnDelete_Acs"
		Me.ToolTip1.SetToolTip(Me.btnDelete_Acs, resources.GetString("btnDelete_Acs.ToolTip"))
		'
		'btnAppend_Acs
		'
		resources.ApplyResources(Me.btnAppend_Acs, "btnAppend_Acs")
		Me.btnAppend_Acs.Name = "btnAppend_Acs"
		Me.ToolTip1.SetToolTip(Me.btnAppend_Acs, resources.GetString("btnAppend_Acs.ToolTip"))
		'
		'btnCopyAppend_Acs
		'
		resources.ApplyResources(Me.btnCopyAppend_Acs, "btnCopyAppend_Acs")
		Me.btnCopyAppend_Acs.Name = "btnCopyAppend_Acs"
		Me.ToolTip1.SetToolTip(Me.btnCopyAppend_Acs, resources.GetString("btnCopyAppend_Acs.ToolTip"))
		'
		'btnUndo_Acs
		'
		resources.ApplyResources(Me.btnUndo_Acs, "btnUndo_Acs")
		Me.btnUndo_Acs.Name = "btnUndo_Acs"
		Me.ToolTip1.SetToolTip(Me.btnUndo_Acs, resources.GetString("btnUndo_Acs.ToolTip"))
		'
		'btnImportFromFile_Acs
		'
		resources.ApplyResources(Me.btnImportFromFile_Acs, "btnImportFromFile_Acs")
		Me.btnImportFromFile_Acs.Name = "btnImportFromFile_Acs"
		Me.ToolTip1.SetToolTip(Me.btnImportFromFile_Acs, resources.GetString("btnImportFromFile_Acs.ToolTip"))
		'
		'ltvDeviceList
		'
		Me.ltvDeviceList.ContextMenu = Me.ctmDataEdit
		resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
		Me.ltvDeviceList.Name = "ltvDeviceList"
		Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
		'
		'ctmDataEdit
		'
		Me.ctmDataEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmEdit, Me.ctmDelete, Me.ctmAppend, Me.ctmAppendFromCopy, Me.ctmUndo, Me.ctmFileImport})
		'
		'ctmEdit
		'
		Me.ctmEdit.Index = 0
		resources.ApplyResources(Me.ctmEdit, "ctmEdit")
		'
		'ctmDelete
		'
		Me.ctmDelete.Index = 1
		resources.ApplyResources(Me.ctmDelete, "ctmDelete")
		'
		'ctmAppend
		'
		Me.ctmAppend.Index = 2
		resources.ApplyResources(Me.ctmAppend, "ctmAppend")
		'
		'ctmAppendFromCopy
		'
		Me.ctmAppendFromCopy.Index = 3
		resources.ApplyResources(Me.ctmAppendFromCopy, "ctmAppendFromCopy")
		'
		'ctmUndo
		'
		Me.ctmUndo.Index = 4
		resources.ApplyResources(Me.ctmUndo, "ctmUndo")
		'
		'ctmFileImport
		'
		Me.ctmFileImport.Index = 5
		resources.ApplyResources(Me.ctmFileImport, "ctmFileImport")
		'
		'lblAbbrList
		'
		resources.ApplyResources(Me.lblAbbrList, "lblAbbrList")
		Me.lblAbbrList.Name = "lblAbbrList"
		'
		'lblListCount
		'
		resources.ApplyResources(Me.lblListCount, "lblListCount")
		Me.lblListCount.Name = "lblListCount"
		'
		'imgSendMode
		'
		Me.imgSendMode.ImageStream = CType(resources.GetObject("imgSendMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgSendMode.TransparentColor = System.Drawing.Color.Transparent
		Me.imgSendMode.Images.SetKeyName(0, "")
		Me.imgSendMode.Images.SetKeyName(1, "")
		Me.imgSendMode.Images.SetKeyName(2, "")
		Me.imgSendMode.Images.SetKeyName(3, "")
		Me.imgSendMode.Images.SetKeyName(4, "")
		Me.imgSendMode.Images.SetKeyName(5, "")
		Me.imgSendMode.Images.SetKeyName(6, "")
		Me.imgSendMode.Images.SetKeyName(7, "")
		Me.imgSendMode.Images.SetKeyName(8, "")
		Me.imgSendMode.Images.SetKeyName(9, "")
		Me.imgSendMode.Images.SetKeyName(10, "")
		Me.imgSendMode.Images.SetKeyName(11, "")
		Me.imgSendMode.Images.SetKeyName(12, "")
		Me.imgSendMode.Images.SetKeyName(13, "")
		Me.imgSendMode.Images.SetKeyName(14, "")
		Me.imgSendMode.Images.SetKeyName(15, "")
		'
		'AbbrMaintenance
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.Controls.Add(Me.btnUndo_Acs)
		Me.Controls.Add(Me.btnCopyAppend_Acs)
		Me.Controls.Add(Me.btnImportFromFile_Acs)
		Me.Controls.Add(Me.btnAppend_Acs)
		Me.Controls.Add(Me.lblListCount)
		Me.Controls.Add(Me.lblAbbrList)
		Me.Controls.Add(Me.btnDelete_Acs)
		Me.Controls.Add(Me.btnEdit_Acs)
		Me.Controls.Add(Me.ltvDeviceList)
		Me.Name = "AbbrMaintenance"
		resources.ApplyResources(Me, "$this")
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
End Namespace
