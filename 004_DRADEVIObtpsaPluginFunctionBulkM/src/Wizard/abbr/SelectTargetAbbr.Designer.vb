Namespace Wizard.abbr


Partial Class SelectTargetAbbr
    Inherits System.Windows.Forms.UserControl

    'UserControl override dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnUnselect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSearch_Acs As System.Windows.Forms.Button
    Friend WithEvents btnConfirmDevice_Acs As System.Windows.Forms.Button
    Friend WithEvents lblAbbrList As System.Windows.Forms.Label
    Friend WithEvents imgSendMode As System.Windows.Forms.ImageList
    Friend WithEvents ctmDataList As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmSelect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUnselect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSearch As System.Windows.Forms.MenuItem
    Friend WithEvents ctmConfirmDevice As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTargetAbbr))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.btnUnselect_Acs = New System.Windows.Forms.Button()
        Me.btnConfirmDevice_Acs = New System.Windows.Forms.Button()
        Me.btnSearch_Acs = New System.Windows.Forms.Button()
        Me.ltvDeviceList = New System.Windows.Forms.ListView()
        Me.ctmDataList = New System.Windows.Forms.ContextMenu()
        Me.ctmSelect = New System.Windows.Forms.MenuItem()
        Me.ctmUnselect = New System.Windows.Forms.MenuItem()
        Me.ctmSearch = New System.Windows.Forms.MenuItem()
        Me.ctmConfirmDevice = New System.Windows.Forms.MenuItem()
        Me.lblAbbrList = New System.Windows.Forms.Label()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.imgSendMode = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'btnSelect_Acs
        '
        resources.ApplyResources(Me.btnSelect_Acs, "btnSelect_Acs")
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, resources.GetString("btnSelect_Acs.ToolTip"))
        '
        'btnUnselect_Acs
        '
        resources.ApplyResources(Me.btnUnselect_Acs, "btnUnselect_Acs")
        Me.btnUnselect_Acs.Name = "btnUnselect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnUnselect_Acs, resources.GetString("btnUnselect_Acs.ToolTip"))
        '
        'btnConfirmDevice_Acs
        '
        resources.ApplyResources(Me.btnConfirmDevice_Acs, "btnConfirmDevice_Acs")
        Me.btnConfirmDevice_Acs.Name = "btnConfirmDevice_Acs"
        Me.ToolTip1.SetToolTip(Me.btnConfirmDevice_Acs, resources.GetString("btnConfirmDevice_Acs.ToolTip"))
        '
        'btnSearch_Acs
        '
        resources.ApplyResources(Me.btnSearch_Acs, "btnSearch_Acs")
        Me.btnSearch_Acs.Name = "btnSearch_Acs"
        Me.ToolTip1.SetToolTip(Me.btnSearch_Acs, resources.GetString("btnSearch_Acs.ToolTip"))
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.ContextMenu = Me.ctmDataList
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'ctmDataList
        '
        Me.ctmDataList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmSelect, Me.ctmUnselect, Me.ctmSearch, Me.ctmConfirmDevice})
        '
        'ctmSelect
        '
        Me.ctmSelect.Index = 0
        resources.ApplyResources(Me.ctmSelect, "ctmSelect")
        '
        'ctmUnselect
        '
        Me.ctmUnselect.Index = 1
        resources.ApplyResources(Me.ctmUnselect, "ctmUnselect")
        '
        'ctmSearch
        '
        Me.ctmSearch.Index = 2
        resources.ApplyResources(Me.ctmSearch, "ctmSearch")
        '
        'ctmConfirmDevice
        '
        Me.ctmConfirmDevice.Index = 3
        resources.ApplyResources(Me.ctmConfirmDevice, "ctmConfirmDevice")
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
        'SelectTargetAbbr
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnSearch_Acs)
        Me.Controls.Add(Me.btnConfirmDevice_Acs)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblAbbrList)
        Me.Controls.Add(Me.btnUnselect_Acs)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "SelectTargetAbbr"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
