' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined: its device data are V6.7's (MfpData).
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The group list of the address book: one row per group number, free ones too; Edit opens the group
    ''' editor, Delete marks the selected groups deleted.
    ''' </summary>
    Public Class MfpGroupSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        ''' <summary>
        ''' The title panel, the list and the button panel are laid out as in the speed-dial page.
        ''' </summary>
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend Label3 As New Label With {.Name = "Label3", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblGroupItemCount As New Label With {.Name = "lblGroupItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        ''' <summary>
        ''' WithEvents lets the selection handler and the double-click edit handler run.
        ''' </summary>
        Friend WithEvents lstGroup As New ListView With {.Name = "lstGroup", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        ''' <summary>
        ''' Its Click handler also handles a double-click on the list.
        ''' </summary>
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 116, .Top = 6, .Width = 100}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {Label3, lblGroupItemCount})
            pnlButton.Controls.AddRange(New Control() {btnEdit_AcsD, btnDelete_Acs})
            ' lstGroup is added first so that it fills the space the docked top and bottom panels
            ' leave.
            Me.Controls.AddRange(New Control() {lstGroup, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
#If IT5PH33PLUGIN Then
            ' Here the columns come from Utility.CGroupAbbr, and ReDispListView adds three more
            ' cells per row to match them.
            Utility.CGroupAbbr.ResetListColumns(Utility.CGroupAbbr.CreateListColumns(), lstGroup)
#Else
            ' These three columns match the status, number and name cells, the only ones
            ' ReDispListView adds without IT5PH33PLUGIN.
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_Status", "", ""), 65)
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_GroupNo", "", ""), 60)
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_GroupName", "", ""), 200)
#End If
            ' The constructor fills the rows once. The buttons' Enabled state changes only when
            ' the selection changes.
            ReDispListView()
        End Sub

        ''' <summary>
        ''' Read anew on every use. Assigning through its indexer replaces an item in the device's
        ''' own collection.
        ''' </summary>
        Private ReadOnly Property GroupCollection() As MfpData.Device.Address.CGroupAbbrCollection
            Get
                Return m_DeviceInfo.DeviceData.Address.GroupAbbrCollection
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the rows from the device data; a row's Tag is its index in the collection.
        ''' </summary>
        Public Sub ReDispListView()
            lstGroup.BeginUpdate()
            lstGroup.Items.Clear()
            For i As Integer = 0 To GroupCollection.Count - 1
                Dim objGroup As MfpData.Device.Address.CGroupAbbr = GroupCollection(i)
                ' Deleted groups get no row, so the Tag index can be larger than the row position.
                If objGroup.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' The Tag holds the collection index used by the edit and delete handlers.
                Dim item As New ListViewItem(m_ParameterInfo.GetStatusMessage(objGroup.EditFlag)) With {.Tag = i}
                item.SubItems.Add(objGroup.GroupAbbrNo)
                item.SubItems.Add(objGroup.Name)
#If IT5PH33PLUGIN Then
                ' 174's further columns (Utility.CGroupAbbr's): the member speed dials, frequently used, search key.
                item.SubItems.Add(String.Join(", ", objGroup.AbbrNoList.Cast(Of String)()))
                ' WellUse is a string here and counts as frequent only when it equals "True" in
                ' any letter case. Any other string, including an empty one, counts as not
                ' frequent.
                item.SubItems.Add(m_ParameterInfo.GetWellUse(String.Equals(objGroup.WellUse, CStr(True), StringComparison.OrdinalIgnoreCase)))
                ' Free group numbers show no search key.
                item.SubItems.Add(If(objGroup.IsExist(), m_ParameterInfo.GetSearchKey(objGroup.SearchKey), ""))
#End If
                lstGroup.Items.Add(item)
            Next
            lstGroup.EndUpdate()
            ' The count is shown as a bare number, not through a resource text as on the
            ' speed-dial page.
            lblGroupItemCount.Text = GetDataCount().ToString()
        End Sub

        ''' <summary>The count of registered groups.</summary>
        Public Function GetDataCount() As Integer
            Dim intEntry, intEmpty, intError As Integer
            ' DataCount fills three counts by reference; only the entry count is returned.
            Utility.CGroupAbbr.DataCount(GroupCollection, intEntry, intEmpty, intError)
            Return intEntry
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit needs exactly one selected row; Delete works on any number of rows.
            btnEdit_AcsD.Enabled = lstGroup.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstGroup.SelectedItems.Count > 0
        End Sub

        Private Sub lstGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstGroup.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstGroup.DoubleClick
            ' A double-click can come with no row or several rows selected, and then no editor
            ' opens.
            If lstGroup.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstGroup.SelectedItems(0).Tag)
            Using objEdit As New Setting.Address.Group.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                ' The editor gets a copy, and its setter fills the controls from it. The editor's
                ' AbbrCollection is left unset, so it offers the device's speed dials.
                objEdit.EditGroupAbbr = GroupCollection(intIndex).Copy()
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Registered becomes Modified and NotRegistered becomes Appended; groups
                    ' already Modified or Appended keep their flag.
                    If objEdit.EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    If objEdit.EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then objEdit.EditGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    ' Only after OK does the edited copy replace the original in the device's
                    ' collection.
                    GroupCollection(intIndex) = objEdit.EditGroupAbbr
                    ReDispListView()
                    ' The tree is updated after the list, with the same device object.
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            ' Rows of free group numbers are marked too when selected. The next rebuild drops
            ' every marked row.
            For Each item As ListViewItem In lstGroup.SelectedItems
                GroupCollection(CInt(item.Tag)).EditFlag = CEnumDefine.EEditFlag.Deleted
            Next
            ReDispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
