Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDeviceListForData
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents lblDataName As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents lblDeviceList As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FDeviceListForData))
        Me.ltvDeviceList = New System.Windows.Forms.ListView()
        Me.lblDataName = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.lblDeviceList = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.CheckBoxes = True
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.HelpProvider1.SetShowHelp(Me.ltvDeviceList, CType(resources.GetObject("ltvDeviceList.ShowHelp"), Boolean))
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'lblDataName
        '
        resources.ApplyResources(Me.lblDataName, "lblDataName")
        Me.lblDataName.Name = "lblDataName"
        Me.HelpProvider1.SetShowHelp(Me.lblDataName, CType(resources.GetObject("lblDataName.ShowHelp"), Boolean))
        '
        'txtData
        '
        resources.ApplyResources(Me.txtData, "txtData")
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.txtData, CType(resources.GetObject("txtData.ShowHelp"), Boolean))
        '
        'lblDeviceList
        '
        resources.ApplyResources(Me.lblDeviceList, "lblDeviceList")
        Me.lblDeviceList.Name = "lblDeviceList"
        Me.HelpProvider1.SetShowHelp(Me.lblDeviceList, CType(resources.GetObject("lblDeviceList.ShowHelp"), Boolean))
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.HelpProvider1.SetShowHelp(Me.btnClose, CType(resources.GetObject("btnClose.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnClose, resources.GetString("btnClose.ToolTip"))
        '
        'lblListCount
        '
        resources.ApplyResources(Me.lblListCount, "lblListCount")
        Me.lblListCount.Name = "lblListCount"
        Me.HelpProvider1.SetShowHelp(Me.lblListCount, CType(resources.GetObject("lblListCount.ShowHelp"), Boolean))
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.lnkHelp, "lnkHelp")
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.ToolTip1.SetToolTip(Me.lnkHelp, resources.GetString("lnkHelp.ToolTip"))
        '
        'FDeviceListForData
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnClose
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblDeviceList)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblDataName)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDeviceListForData"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
