' Lists every speed-dial slot of the device's address data in a details ListView and lets the user
' edit one slot or clear several. DispListView rebuilds the rows and stores each row's collection
' index in its Tag, and every handler goes back to the data through that index. Edits run on a
' copy and replace the slot only after OK, while deletes change edit flags in place. After any
' change the list is rebuilt and the tree is updated through m_ParameterInfo.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The speed-dial list of the address book: one row per speed-dial number, free ones too; Edit
    ''' opens the speed-dial editor (a free number first asks its send mode), Delete marks the selected
    ''' entries deleted (an entry added here and not written yet goes back to empty).
    ''' </summary>
    Public Class MfpAbbrSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend Label3 As New Label With {.Name = "Label3", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblAbbrItemCount As New Label With {.Name = "lblAbbrItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        Friend WithEvents lstAbbr As New ListView With {.Name = "lstAbbr", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 116, .Top = 6, .Width = 100}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV401.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {Label3, lblAbbrItemCount})
            pnlButton.Controls.AddRange(New Control() {btnEdit_AcsD, btnDelete_Acs})
            ' The Fill-docked list is added first so it is laid out last and takes the space left
            ' between the top and bottom panels.
            Me.Controls.AddRange(New Control() {lstAbbr, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_Status", "", ""), 65)
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_AbbrNo", "", ""), 60)
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_Name", "", ""), 200)
            lstAbbr.Columns.Add(CResource.GetResource("ListColumn_SendMode", "", ""), 100)
            DispListView()
        End Sub

        ''' <summary>
        ''' Read through the device on each use, so a slot replaced by the edit handler is seen at
        ''' once by every other method here.
        ''' </summary>
        Private ReadOnly Property AbbrCollection() As DataObjectV401.Device.Address.CAbbrCollection
            Get
                Return m_DeviceInfo.DeviceData.Address.AbbrCollection
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the rows from the device data; a row's Tag is its index in the collection.
        ''' </summary>
        Public Sub DispListView()
            lstAbbr.BeginUpdate()
            lstAbbr.Items.Clear()
            For i As Integer = 0 To AbbrCollection.Count - 1
                Dim objAbbr As DataObjectV401.Device.Address.CAbbr = AbbrCollection(i)
                ' Deleted slots get no row, so a row's position and its Tag can differ: with slot
                ' 1 deleted, the second row carries Tag 2.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                Dim item As New ListViewItem(m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)) With {.Tag = i}
                item.SubItems.Add(objAbbr.AbbrNo)
                item.SubItems.Add(objAbbr.Name)
                item.SubItems.Add(objAbbr.WhatIsMySendMode.ToString())
                lstAbbr.Items.Add(item)
            Next
            lstAbbr.EndUpdate()
            ' Shows registered entries against every slot in the collection, deleted ones
            ' included; for example, 3 entries in 100 slots reads "3 / 100".
            lblAbbrItemCount.Text = GetDataCount().ToString() & " / " & AbbrCollection.Count.ToString()
        End Sub

        ''' <summary>The count of registered speed dials.</summary>
        Public Function GetDataCount() As Integer
            Dim intEntry, intEmpty, intError As Integer
            ' Only the entry count is used; the empty and error counts are discarded.
            Utility.CAbbr.DataCount(AbbrCollection, intEntry, intEmpty, intError)
            Return intEntry
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit needs exactly one selected row, Delete one or more.
            btnEdit_AcsD.Enabled = lstAbbr.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstAbbr.SelectedItems.Count > 0
        End Sub

        Private Sub lstAbbr_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAbbr.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstAbbr.DoubleClick
            ' Double-click also reaches this handler, so the single-selection rule is checked
            ' again here.
            If lstAbbr.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstAbbr.SelectedItems(0).Tag)
            ' The dialogs work on a copy so that Cancel at any step leaves the stored slot
            ' untouched.
            Dim objAbbr As DataObjectV401.Device.Address.CAbbr = AbbrCollection(intIndex).Copy()
            ' A free slot has no send mode yet, so FSelectMode sets it on the same copy first;
            ' cancelling that dialog ends the edit with nothing saved.
            If objAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Using objSelect As New Setting.Address.SpeedDial.FSelectMode(m_ParameterInfo, m_DeviceInfo)
                    objSelect.EditAbbr = objAbbr
                    If objSelect.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            Using objEdit As New Setting.Address.SpeedDial.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                ' The editor also gets the slot at the same index of DeviceDataB02, passed as it
                ' is rather than copied.
                objEdit.OriginalAbbr = m_DeviceInfo.DeviceDataB02.Address.AbbrCollection(intIndex)
                objEdit.EditAbbr = objAbbr
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Registered becomes Modified and NotRegistered becomes Appended; any other
                    ' flag, such as Appended on a slot added earlier, is kept.
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    ' The edited copy replaces the slot object in the collection, and the rows are
                    ' then rebuilt from it.
                    AbbrCollection(intIndex) = objEdit.EditAbbr
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            ' Flags change in place while SelectedItems is walked; the rebuild waits until after
            ' the loop because clearing the items would change the collection being walked.
            For Each item As ListViewItem In lstAbbr.SelectedItems
                Dim objAbbr As DataObjectV401.Device.Address.CAbbr = AbbrCollection(CInt(item.Tag))
                ' Entries already on the device become Deleted and drop out of the list; anything
                ' else, such as an Appended entry not yet written, goes back to NotRegistered and
                ' stays as a free row.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.Registered OrElse objAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted
                Else
                    objAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End If
            Next
            DispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
