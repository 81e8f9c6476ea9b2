Namespace GUI
    Partial Class SelectRecordPanel
        Inherits System.Windows.Forms.UserControl

        ' UserControL はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' 必須
        Private components As System.ComponentModel.IContainer

        Friend WithEvents lblData_Acs As System.Windows.Forms.Label
        Friend WithEvents lblListCount As System.Windows.Forms.Label
        Friend WithEvents lblListCount_No As System.Windows.Forms.Label
        Friend WithEvents lblSelectCount As System.Windows.Forms.Label
        Friend WithEvents lblSelectCount_No As System.Windows.Forms.Label
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents lstData As System.Windows.Forms.ListView
        Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
        Friend WithEvents btnUnSelect_Acs As System.Windows.Forms.Button

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SelectRecordPanel))
            Me.btnSelect_Acs = New System.Windows.Forms.Button()
            Me.btnUnSelect_Acs = New System.Windows.Forms.Button()
            Me.lblData_Acs = New System.Windows.Forms.Label()
            Me.lblListCount = New System.Windows.Forms.Label()
            Me.lblListCount_No = New System.Windows.Forms.Label()
            Me.lblSelectCount = New System.Windows.Forms.Label()
            Me.lblSelectCount_No = New System.Windows.Forms.Label()
            Me.lblTitle = New System.Windows.Forms.Label()
            Me.lstData = New System.Windows.Forms.ListView()
            Me.SuspendLayout()
            '
            'btnSelect_Acs
            '
            Me.btnSelect_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnSelect_Acs.Image = CType(resources.GetObject("btnSelect_Acs.Image"), System.Drawing.Image)
            Me.btnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnSelect_Acs.Location = New System.Drawing.Point(443, 73)
            Me.btnSelect_Acs.Name = "btnSelect_Acs"
            Me.btnSelect_Acs.Size = New System.Drawing.Size(144, 29)
            Me.btnSelect_Acs.TabIndex = 16
            Me.btnSelect_Acs.Tag = ""
            Me.btnSelect_Acs.Text = "選択"
            '
            'btnUnSelect_Acs
            '
            Me.btnUnSelect_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnUnSelect_Acs.Image = CType(resources.GetObject("btnUnSelect_Acs.Image"), System.Drawing.Image)
            Me.btnUnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btnUnSelect_Acs.Location = New System.Drawing.Point(443, 110)
            Me.btnUnSelect_Acs.Name = "btnUnSelect_Acs"
            Me.btnUnSelect_Acs.Size = New System.Drawing.Size(144, 29)
            Me.btnUnSelect_Acs.TabIndex = 17
            Me.btnUnSelect_Acs.Tag = ""
            Me.btnUnSelect_Acs.Text = "解除"
            '
            'lblData_Acs
            '
            Me.lblData_Acs.Location = New System.Drawing.Point(5, 43)
            Me.lblData_Acs.Name = "lblData_Acs"
            Me.lblData_Acs.Size = New System.Drawing.Size(236, 28)
            Me.lblData_Acs.TabIndex = 10
            Me.lblData_Acs.Tag = ""
            Me.lblData_Acs.Text = "読込みデータ一覧"
            Me.lblData_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'lblListCount
            '
            Me.lblListCount.Location = New System.Drawing.Point(461, 42)
            Me.lblListCount.Name = "lblListCount"
            Me.lblListCount.Size = New System.Drawing.Size(128, 28)
            Me.lblListCount.TabIndex = 15
            Me.lblListCount.Tag = ""
            Me.lblListCount.Text = "件表示"
            Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'lblListCount_No
            '
            Me.lblListCount_No.Location = New System.Drawing.Point(409, 43)
            Me.lblListCount_No.Name = "lblListCount_No"
            Me.lblListCount_No.Size = New System.Drawing.Size(48, 23)
            Me.lblListCount_No.TabIndex = 14
            Me.lblListCount_No.Tag = ""
            Me.lblListCount_No.Text = "0"
            Me.lblListCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'lblSelectCount
            '
            Me.lblSelectCount.Location = New System.Drawing.Point(301, 42)
            Me.lblSelectCount.Name = "lblSelectCount"
            Me.lblSelectCount.Size = New System.Drawing.Size(104, 28)
            Me.lblSelectCount.TabIndex = 13
            Me.lblSelectCount.Tag = ""
            Me.lblSelectCount.Text = "件選択"
            Me.lblSelectCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'lblSelectCount_No
            '
            Me.lblSelectCount_No.Location = New System.Drawing.Point(247, 43)
            Me.lblSelectCount_No.Name = "lblSelectCount_No"
            Me.lblSelectCount_No.Size = New System.Drawing.Size(48, 23)
            Me.lblSelectCount_No.TabIndex = 12
            Me.lblSelectCount_No.Tag = ""
            Me.lblSelectCount_No.Text = "0"
            Me.lblSelectCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'lblTitle
            '
            Me.lblTitle.Location = New System.Drawing.Point(5, 7)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(588, 32)
            Me.lblTitle.TabIndex = 9
            Me.lblTitle.Tag = ""
            Me.lblTitle.Text = "取り込むデータをマウスで反転選択して、「選択」ボタンで選択して下さい。""取込み""ボタンで" &
    "リストにインポートされます。"
            '
            'lstData
            '
            Me.lstData.Location = New System.Drawing.Point(1, 72)
            Me.lstData.Name = "lstData"
            Me.lstData.Size = New System.Drawing.Size(435, 287)
            Me.lstData.TabIndex = 11
            '
            'SelectRecordPanel
            '
            Me.Controls.Add(Me.lblData_Acs)
            Me.Controls.Add(Me.lblListCount)
            Me.Controls.Add(Me.lblListCount_No)
            Me.Controls.Add(Me.lblSelectCount)
            Me.Controls.Add(Me.lblSelectCount_No)
            Me.Controls.Add(Me.lblTitle)
            Me.Controls.Add(Me.lstData)
            Me.Controls.Add(Me.btnSelect_Acs)
            Me.Controls.Add(Me.btnUnSelect_Acs)
            Me.Name = "SelectRecordPanel"
            Me.Size = New System.Drawing.Size(594, 367)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
