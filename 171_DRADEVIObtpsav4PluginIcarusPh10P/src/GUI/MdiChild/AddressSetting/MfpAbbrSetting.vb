' Lists the device's speed-dial collection, one row per entry not flagged Deleted. Each row's Tag
' holds the entry's index in the collection. Edit works on a copy of the entry: a NotRegistered
' entry first passes through FSelectMode, then FSingleEdit edits it. Only on OK is the copy's flag
' promoted and the copy stored back at the same index. Delete only sets the Deleted flag and never
' removes entries, so the indexes held in Tags stay valid. Every change rebuilds the list and then
' refreshes the parameter tree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The speed-dial list of the address book: one row per number, free ones too; Edit opens the
    ''' speed-dial editor (on a free number after its send mode is chosen), Delete marks the selected entries deleted.
    ''' </summary>
    Public Class MfpAbbrSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitle As New Label With {.Name = "lblTitle", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblDialItemCount As New Label With {.Name = "lblDialItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        Friend WithEvents lstAbbr As New ListView With {.Name = "lstAbbr", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 116, .Top = 6, .Width = 100}
        ''' <summary>
        ''' The unit text shown after the count, taken from the label once in the constructor with a
        ''' leading space; a label reading "X" later shows as "12 X".
        ''' </summary>
        Private myItemUnit As String

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV65.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {lblTitle, lblDialItemCount})
            pnlButton.Controls.AddRange(New Control() {btnEdit_AcsD, btnDelete_Acs})
            Me.Controls.AddRange(New Control() {lstAbbr, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' Must run after SetControlStyle has set the label's text and before the first
            ' DispListView, which overwrites that text with the count.
            myItemUnit = Space(1) & lblDialItemCount.Text
            ' Columns are set up before DispListView adds rows that fill them.
            Utility.CAbbr.ResetListColumns(Utility.CAbbr.CreateListColumns(), lstAbbr)
            DispListView()
        End Sub

        ''' <summary>
        ''' Read through m_DeviceInfo on every use, so edits and deletions write directly into the
        ''' device data the other views share.
        ''' </summary>
        Private ReadOnly Property AbbrCollection() As DataObjectV65.Device.Address.CAbbrCollection
            Get
                Return m_DeviceInfo.DeviceData.Address.AbbrCollection
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the rows from the device data; a row's Tag is its index in the collection.
        ''' </summary>
        Public Sub DispListView()
            ' BeginUpdate and EndUpdate suppress redrawing while every row is cleared and
            ' re-added.
            lstAbbr.BeginUpdate()
            lstAbbr.Items.Clear()
            For i As Integer = 0 To AbbrCollection.Count - 1
                Dim objAbbr As DataObjectV65.Device.Address.CAbbr = AbbrCollection(i)
                ' Skipped entries leave gaps in the Tags: if index 2 is deleted, the rows carry 0,
                ' 1 and 3.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                Dim item As New ListViewItem(m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)) With {.Tag = i}
                item.SubItems.Add(objAbbr.AbbrNo)
                item.SubItems.Add(objAbbr.Name)
                item.SubItems.Add(m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                item.SubItems.Add(m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                item.SubItems.Add(m_ParameterInfo.GetWellUse(objAbbr.IsWellUse))
                item.SubItems.Add(objAbbr.SearchKey)
                lstAbbr.Items.Add(item)
            Next
            lstAbbr.EndUpdate()
            ' The count comes from DataCount's entry total, not from the number of rows, which
            ' also includes free numbers.
            lblDialItemCount.Text = GetDataCount().ToString() & myItemUnit
        End Sub

        ''' <summary>The count of registered speed dials.</summary>
        Public Function GetDataCount() As Integer
            ' Only the entry count is returned; the empty and error counts are discarded.
            Dim intEntry, intEmpty, intError As Integer
            Utility.CAbbr.DataCount(AbbrCollection, intEntry, intEmpty, intError)
            Return intEntry
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit needs exactly one selected row; Delete needs at least one.
            btnEdit_AcsD.Enabled = lstAbbr.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstAbbr.SelectedItems.Count > 0
        End Sub

        Private Sub lstAbbr_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAbbr.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' Also handles double-clicking a row. The single-selection check covers double-clicks on a
        ''' multiple selection.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstAbbr.DoubleClick
            If lstAbbr.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstAbbr.SelectedItems(0).Tag)
            ' Editing a copy leaves the collection untouched when either dialog is cancelled.
            Dim objAbbr As DataObjectV65.Device.Address.CAbbr = AbbrCollection(intIndex).Copy()
            ' A free number gets its send mode chosen first; cancelling that step ends the edit.
            If objAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Using objSelectMode As New Setting.Address.SpeedDial.FSelectMode(m_ParameterInfo, m_DeviceInfo)
                    objSelectMode.EditAbbr = objAbbr
                    If objSelectMode.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            Using objEdit As New Setting.Address.SpeedDial.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                objEdit.EditAbbr = objAbbr
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Registered becomes Modified and NotRegistered becomes Appended. Entries
                    ' already Modified or Appended keep their flag.
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    ' Replaces the entry at the row's original index, which stays valid because
                    ' entries are never removed.
                    AbbrCollection(intIndex) = objEdit.EditAbbr
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Entries are only flagged Deleted and stay in the collection, so DispListView hides them
        ''' and the other rows' indexes do not move.
        ''' </summary>
        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            For Each item As ListViewItem In lstAbbr.SelectedItems
                AbbrCollection(CInt(item.Tag)).EditFlag = CEnumDefine.EEditFlag.Deleted
            Next
            DispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
