Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlSizeSetting
    Inherits System.Windows.Forms.UserControl

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents numInchFractionDown As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric
    Friend WithEvents numInchFractionUp As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric
    Friend WithEvents numInch As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric
    Friend WithEvents numMetric As DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.numInchFractionDown = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric(Me.components)
        Me.numInchFractionUp = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric(Me.components)
        Me.numInch = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric(Me.components)
        Me.numMetric = New DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent.PsaNumeric(Me.components)
        CType(Me.numInchFractionDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInchFractionUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMetric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUnit
        '
        Me.lblUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnit.Location = New System.Drawing.Point(88, 0)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(296, 18)
        Me.lblUnit.TabIndex = 4
        Me.lblUnit.Text = "inch"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'numInchFractionDown
        '
        Me.numInchFractionDown.Location = New System.Drawing.Point(44, 0)
        Me.numInchFractionDown.Name = "numInchFractionDown"
        Me.numInchFractionDown.Size = New System.Drawing.Size(40, 19)
        Me.numInchFractionDown.TabIndex = 1
        Me.numInchFractionDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numInchFractionDown.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'numInchFractionUp
        '
        Me.numInchFractionUp.Location = New System.Drawing.Point(0, 0)
        Me.numInchFractionUp.Name = "numInchFractionUp"
        Me.numInchFractionUp.Size = New System.Drawing.Size(40, 19)
        Me.numInchFractionUp.TabIndex = 0
        Me.numInchFractionUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'numInch
        '
        Me.numInch.DecimalPlaces = 3
        Me.numInch.Location = New System.Drawing.Point(140, 1)
        Me.numInch.Name = "numInch"
        Me.numInch.Size = New System.Drawing.Size(68, 19)
        Me.numInch.TabIndex = 2
        Me.numInch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'numMetric
        '
        Me.numMetric.DecimalPlaces = 1
        Me.numMetric.Location = New System.Drawing.Point(208, 1)
        Me.numMetric.Name = "numMetric"
        Me.numMetric.Size = New System.Drawing.Size(68, 19)
        Me.numMetric.TabIndex = 3
        Me.numMetric.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numMetric.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'UCtlSizeSetting
        '
        Me.Controls.Add(Me.numMetric)
        Me.Controls.Add(Me.numInch)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.numInchFractionDown)
        Me.Controls.Add(Me.numInchFractionUp)
        Me.Name = "UCtlSizeSetting"
        Me.Size = New System.Drawing.Size(276, 20)
        CType(Me.numInchFractionDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInchFractionUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMetric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
