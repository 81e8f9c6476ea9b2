Namespace Wizard.track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrackMaintenance
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEdit_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents btnAppend_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCopyAppend_Acs As System.Windows.Forms.Button
    Friend WithEvents btnUndo_Acs As System.Windows.Forms.Button
    Friend WithEvents lblTrackList As System.Windows.Forms.Label
    Friend WithEvents btnImportFromFile_Acs As System.Windows.Forms.Button
    Friend WithEvents ctmDataEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
    Friend WithEvents ctmAppend As System.Windows.Forms.MenuItem
    Friend WithEvents ctmAppendFromCopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUndo As System.Windows.Forms.MenuItem
    Friend WithEvents ctmFileImport As System.Windows.Forms.MenuItem

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrackMaintenance))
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
        Me.lblTrackList = New System.Windows.Forms.Label()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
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
        'lblTrackList
        '
        resources.ApplyResources(Me.lblTrackList, "lblTrackList")
        Me.lblTrackList.Name = "lblTrackList"
        '
        'lblListCount
        '
        resources.ApplyResources(Me.lblListCount, "lblListCount")
        Me.lblListCount.Name = "lblListCount"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        '
        'TrackMaintenance
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnUndo_Acs)
        Me.Controls.Add(Me.btnCopyAppend_Acs)
        Me.Controls.Add(Me.btnImportFromFile_Acs)
        Me.Controls.Add(Me.btnAppend_Acs)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblTrackList)
        Me.Controls.Add(Me.btnDelete_Acs)
        Me.Controls.Add(Me.btnEdit_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "TrackMaintenance"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
