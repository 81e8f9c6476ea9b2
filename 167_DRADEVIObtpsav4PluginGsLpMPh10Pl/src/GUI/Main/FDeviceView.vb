' Shows one loaded device as an MDI window, where a function tree on the left picks which list
' child fills the rest. FirstLoadDeviceSetting in CMfpLoadControl builds this window and its
' title. When the window is first shown, OnShown runs a second CMfpLoadControl. Its
' LoadDeviceSetting hands the device back through DeviceData before the first tree node is
' selected. Each later selection creates, or brings forward, the child view for that node type,
' and every management info the window receives is passed on to the plug-in.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.MainControl

Namespace GUI.Main
    ''' <summary>
    ''' The device window that GetDeviceInfoFormImpl returns: an MDI parent with the function tree
    ''' on the left (the address book's speed dials, the users and the account tracks) and the list
    ''' window of the selected node. It loads the device when it is first shown.
    ''' </summary>
    Public Class FDeviceView
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' This panel is added to the form before pnlButton. WinForms docks controls in reverse
        ''' order of adding, so pnlButton takes the full bottom width and this panel sits on the
        ''' left above it.
        ''' </summary>
        Friend pnlLeft As New Panel With {.Name = "pnlLeft", .Dock = DockStyle.Left, .Width = 220}
        Friend lblSelectFunction_Acs As New Label With {.Name = "lblSelectFunction_Acs", .Dock = DockStyle.Top, .Height = 20}
        ''' <summary>
        ''' HideSelection False keeps the chosen function highlighted while focus is inside a child
        ''' view.
        ''' </summary>
        Friend WithEvents tvwFunction As New TreeView With {.Name = "tvwFunction", .Dock = DockStyle.Fill, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Width = 100, .Top = 8, .Left = 8}

        Private m_Plugin As CGsLpMPh10Plugin
        ''' <summary>
        ''' Holds one child view per node type, created on its first selection and reused
        ''' afterwards. Nothing in this class removes an entry, so a view keeps the data it was
        ''' built with.
        ''' </summary>
        Private m_Views As New Dictionary(Of CGsLpMPh10PluginTypes.FunctionTreeNodeType, AbstractMfpView)

        ''' <summary>
        ''' FirstLoadDeviceSetting sets this before the window is shown, and OnShown passes it to
        ''' the load control.
        ''' </summary>
        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV322.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                ' Passing the value to m_Plugin relies on the constructor having set m_Plugin
                ' first; FirstLoadDeviceSetting and OnShown both assign this property after
                ' construction.
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property

        Public Sub New(ByVal _Plugin As CGsLpMPh10Plugin)
            m_Plugin = _Plugin
            Me.Name = "FDeviceView"
            Me.IsMdiContainer = True
            Me.ClientSize = New Drawing.Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterParent
            lblSelectFunction_Acs.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlMain.pnlLeft.lblSelectFunction_Acs", "", "") ' Select a function
            btnCancel_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnCancel_AcsD", "", "") ' Close
            ' The tree is added before its label, so the label is docked first and takes the top
            ' while the tree fills the rest of the panel.
            pnlLeft.Controls.Add(tvwFunction)
            pnlLeft.Controls.Add(lblSelectFunction_Acs)
            pnlButton.Controls.Add(btnCancel_AcsD)
            Me.Controls.Add(pnlLeft)
            Me.Controls.Add(pnlButton)

            ' Each node's Tag holds its node type, which AfterSelect casts back. The first child
            ' of the first root is the track node, and OnShown selects it.
            Dim auth As TreeNode = AddNode(tvwFunction.Nodes, CGsLpMPh10PluginTypes.FunctionTreeNodeType.AuthRootType, "TreeItem_AuthSetting")                 '認証設定
            AddNode(auth.Nodes, CGsLpMPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "TreeItem_TrackSetting")                       '部門情報
            AddNode(auth.Nodes, CGsLpMPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "TreeItem_UserSetting")                          'ユーザー情報
            Dim address As TreeNode = AddNode(tvwFunction.Nodes, CGsLpMPh10PluginTypes.FunctionTreeNodeType.AddressRootType, "TreeItem_AddressInfo")           '住所録情報
            AddNode(address.Nodes, CGsLpMPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "TreeItem_AddressSetting")             '宛先登録
            tvwFunction.ExpandAll()
        End Sub

        Private Shared Function AddNode(ByVal nodes As TreeNodeCollection, ByVal nodeType As CGsLpMPh10PluginTypes.FunctionTreeNodeType, ByVal key As String) As TreeNode
            Dim node As New TreeNode(CResource.GetResource(key, "", "")) With {.Tag = nodeType}
            nodes.Add(node)
            Return node
        End Function

        ''' <summary>
        ''' The device data shown, set by the load.
        ''' </summary>
        Public WriteOnly Property DeviceData() As DataObjectV322.CDevice
            Set(ByVal value As DataObjectV322.CDevice)
                ' CMfpLoadControl.LoadDeviceSetting calls this on a successful load, so
                ' TargetDevice is already set when OnShown selects the first node.
                Me.TargetDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Loads the device (or its local file); the window closes when the load fails.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ' No reload flag is passed, so this runs as a first load, with the password and SSL
            ' checks and an error message on failures other than a cancel.
            Dim control As New CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me)
            ' Nothing means the load failed or was cancelled; the window then closes without
            ' opening any list.
            If control.LoadDeviceSetting() Is Nothing Then
                Me.Close()
                Return
            End If
            ' After a device load this is the SDK controller's info; for a local file it is the
            ' same object that was passed in.
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            ' Selecting the track node raises AfterSelect, which opens the first list.
            tvwFunction.SelectedNode = tvwFunction.Nodes(0).Nodes(0)
        End Sub

        Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
            ' Any selection made before LoadDeviceSetting has set TargetDevice shows nothing.
            If Me.TargetDevice Is Nothing Then Return
            Dim nodeType As CGsLpMPh10PluginTypes.FunctionTreeNodeType = CType(e.Node.Tag, CGsLpMPh10PluginTypes.FunctionTreeNodeType)
            Dim view As AbstractMfpView = Nothing
            ' For example, choosing the user node twice creates MfpUserSetting only once; the
            ' second time TryGetValue finds it and only BringToFront runs.
            If Not m_Views.TryGetValue(nodeType, view) Then
                Select Case nodeType
                    Case CGsLpMPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                        view = New MdiChild.AuthSetting.MfpTrackSetting(Me.TargetDeviceManagementInfo, Me.TargetDevice)
                    Case CGsLpMPh10PluginTypes.FunctionTreeNodeType.AuthUserType
                        view = New MdiChild.AuthSetting.MfpUserSetting(Me.TargetDeviceManagementInfo, Me.TargetDevice)
                    Case CGsLpMPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                        view = New MdiChild.AddressSetting.MfpAbbrSetting(Me.TargetDeviceManagementInfo, Me.TargetDevice)
                    Case Else
                        ' The two root nodes have no view, so selecting one leaves the current
                        ' child in front.
                        Return
                End Select
                m_Views(nodeType) = view
                ' MdiParent is set before Show so the child opens inside this window; without a
                ' border and docked Fill, it covers the whole MDI area.
                view.MdiParent = Me
                view.FormBorderStyle = FormBorderStyle.None
                view.Dock = DockStyle.Fill
                view.Show()
            End If
            view.BringToFront()
        End Sub

        Private Sub CloseView(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel_AcsD.Click
            Me.Close()
        End Sub

    End Class
End Namespace
