' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main
    ''' <summary>
    ''' 機器の設定画面(MDI親)。表示時に機器を読み込み、機能ツリーで選んだアドレス帳、ユーザー、部門を一覧画面に表示する。
    ''' </summary>
    Public Class FDeviceView
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Docked left in an MDI container, so the list windows open in the remaining client area.
        ''' Each node's Tag carries the FunctionTreeNodeType that the selection handler reads.
        ''' </summary>
        Friend WithEvents tvwFunction As New TreeView With {.Name = "tvwFunction", .Dock = DockStyle.Left, .Width = 220, .HideSelection = False}

        Private m_Plugin As AbstractDevicePlugin

        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV515s.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                ' The plug-in is set in the constructor, so this setter depends on the constructor
                ' having run first. Assignments made from CMfpLoadControl and OnShown both reach
                ' the plug-in through this path.
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property

        Public Sub New(ByVal _Plugin As AbstractDevicePlugin)
            m_Plugin = _Plugin
            Me.Name = "FDeviceView"
            ' The window hosts each list as an MDI child.
            Me.IsMdiContainer = True
            Me.ClientSize = New Drawing.Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Controls.Add(tvwFunction)
        End Sub

        ''' <summary>
        ''' Loading runs only once the window is visible. This lets the load controller and its
        ''' error message use this window as their parent. On failure or cancel the window closes
        ''' and no tree nodes are added.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            Dim control As New MainControl.CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me)
            Dim device As DataObjectV515s.CDevice = control.LoadDeviceSetting()
            If device Is Nothing Then
                Me.Close()
                Return
            End If
            ' The management info returned by the load replaces the one the window was opened
            ' with, and the plug-in receives it through the setter.
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            ' The device is stored before any node exists, so a selection can only happen after
            ' the data has been loaded.
            Me.TargetDevice = device
            tvwFunction.Nodes.Clear()
            AddNode(FunctionTreeNodeType.AddressSpeedDialType, "TreeItem_AddressSetting")
            AddNode(FunctionTreeNodeType.AuthUserType, "TreeItem_UserSetting")
            AddNode(FunctionTreeNodeType.AuthAccountType, "TreeItem_TrackSetting")
        End Sub

        Private Sub AddNode(ByVal nodeType As FunctionTreeNodeType, ByVal key As String)
            ' The display text is looked up by resource key, and the node type is kept in Tag for
            ' tvwFunction_AfterSelect.
            tvwFunction.Nodes.Add(New TreeNode(Library.CResource.GetResource(key, "", "")) With {.Tag = nodeType})
        End Sub

        ''' <summary>
        ''' 選んだ機能の一覧画面を、読み込んだデータで表示する。
        ''' </summary>
        Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
            ' Closes any open list first, so only the list of the current selection is shown.
            ' MdiChildren returns an array, so closing inside the loop does not disturb the
            ' iteration.
            For Each child As Form In Me.MdiChildren
                child.Close()
            Next
            ' The list shows DeviceData, the working copy that LoadDeviceSetting makes from the
            ' loaded data.
            Dim data As DataObjectV515s.Device.CDeviceData = Me.TargetDevice.DeviceData
            Dim rows As New List(Of String())
            Dim columns As String() = {}
            Select Case CType(e.Node.Tag, FunctionTreeNodeType)
                Case FunctionTreeNodeType.AddressSpeedDialType
                    columns = {Library.CResource.GetResource("ListColumn_DialNo"), Library.CResource.GetResource("ListColumn_DialName")}
                    For Each abbr As DataObjectV515s.Device.Address.CAbbr In data.Address.AbbrCollection
                        ' Speed-dial entries with an empty or Nothing name are left out, while
                        ' every user and track is listed.
                        If Not String.IsNullOrEmpty(abbr.Name) Then rows.Add({abbr.AbbrNo, abbr.Name})
                    Next
                Case FunctionTreeNodeType.AuthUserType
                    columns = {Library.CResource.GetResource("ListColumn_UserName")}
                    For Each user As DataObjectV515s.Device.UserAuth.CUserInfo In data.Authentication.UserCollection
                        rows.Add({user.AuthUserSetting.UserName})
                    Next
                Case FunctionTreeNodeType.AuthAccountType
                    columns = {Library.CResource.GetResource("ListColumn_TrackName")}
                    For Each track As DataObjectV515s.Device.UserAuth.CTrackInfo In data.Authentication.TrackCollection
                        rows.Add({track.TrackSetting.TrackName})
                    Next
            End Select
            ' The list takes the node's text as its title. Each row's strings fill the columns in
            ' order.
            Dim list As New MdiChild.FDataList(e.Node.Text, columns, rows)
            list.MdiParent = Me
            list.Show()
        End Sub

    End Class
End Namespace
