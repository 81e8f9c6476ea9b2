' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's (MfpData).
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
#End If
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#End If

#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#End If

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The speed-dial list of the address book: one row per registered entry (for 169 free numbers
    ''' too); Edit opens the speed-dial editor (169's free number first asks its send mode), Delete
    ''' marks the selected entries deleted.
    ''' </summary>
    Public Class MfpAbbrSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitle As New Label With {.Name = "lblTitle", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblDialItemCount As New Label With {.Name = "lblDialItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        ''' <summary>
        ''' HideSelection False keeps the selected rows visible while the edit dialogs have focus.
        ''' </summary>
        Friend WithEvents lstAbbr As New ListView With {.Name = "lstAbbr", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 116, .Top = 6, .Width = 100}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {lblTitle, lblDialItemCount})
            pnlButton.Controls.AddRange(New Control() {btnEdit_AcsD, btnDelete_Acs})
            ' The list is added first, so it is docked last and fills the space between the title
            ' and button panels.
            Me.Controls.AddRange(New Control() {lstAbbr, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' The columns are built before the first fill so each row's sub-items line up with
            ' them.
            Utility.CAbbr.ResetListColumns(Utility.CAbbr.CreateListColumns(), lstAbbr)
            DispListView()
        End Sub

        Private ReadOnly Property AbbrCollection() As MfpData.Device.Address.CAbbrCollection
            Get
                ' Read afresh on each use, so writes by index go straight into the device data
                ' held by m_DeviceInfo.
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
                Dim objAbbr As MfpData.Device.Address.CAbbr = AbbrCollection(i)
                ' Free numbers are listed too: Edit asks a free one's send mode first.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' Tag holds the collection index, not the row number, because deleted entries are
                ' skipped: with entry 2 deleted, the third row carries Tag 3.
                Dim item As New ListViewItem(m_ParameterInfo.GetStatusMessage(objAbbr.EditFlag)) With {.Tag = i}
                item.SubItems.Add(objAbbr.AbbrNo)
                item.SubItems.Add(objAbbr.Name)
                item.SubItems.Add(m_ParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                item.SubItems.Add(m_ParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                item.SubItems.Add(m_ParameterInfo.GetWellUse(objAbbr.WellUse))
                item.SubItems.Add(objAbbr.SearchKey)
                lstAbbr.Items.Add(item)
            Next
            lstAbbr.EndUpdate()
            ' Shows the registered count over the collection's size, e.g. "12 / 100" for 12
            ' entries counted as registered among 100 slots.
            lblDialItemCount.Text = GetDataCount().ToString() & " / " & AbbrCollection.Count.ToString()
        End Sub

        ''' <summary>The count of registered speed dials.</summary>
        Public Function GetDataCount() As Integer
            Dim intEntry, intEmpty, intError As Integer
            ' DataCount fills three counters; only the entry count is used here.
            Utility.CAbbr.DataCount(AbbrCollection, intEntry, intEmpty, intError)
            Return intEntry
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit needs exactly one selected row, while Delete takes any number.
            btnEdit_AcsD.Enabled = lstAbbr.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstAbbr.SelectedItems.Count > 0
        End Sub

        Private Sub lstAbbr_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAbbr.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstAbbr.DoubleClick
            ' A double-click also arrives here, without the button's enabled check, so the
            ' selection count is checked again.
            If lstAbbr.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstAbbr.SelectedItems(0).Tag)
            ' The dialogs work on a copy, so cancelling either one leaves the collection
            ' untouched.
            Dim objAbbr As MfpData.Device.Address.CAbbr = AbbrCollection(intIndex).Copy()
            ' A free entry first gets its send mode in FSelectMode; cancelling there ends the
            ' edit.
            If objAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                Using objSelect As New Setting.Address.SpeedDial.FSelectMode(m_ParameterInfo, m_DeviceInfo)
                    objSelect.EditAbbr = objAbbr
                    If objSelect.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            Using objEdit As New Setting.Address.SpeedDial.FSingleEdit(m_ParameterInfo, m_DeviceInfo)
                objEdit.EditAbbr = objAbbr
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' On OK, Registered becomes Modified and NotRegistered becomes Appended; any
                    ' other flag is kept as the editor left it.
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    If objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered Then objEdit.EditAbbr.EditFlag = CEnumDefine.EEditFlag.Appended
                    ' The edited copy replaces the slot; the list is then rebuilt and the tree
                    ' updated with the device.
                    AbbrCollection(intIndex) = objEdit.EditAbbr
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            For Each item As ListViewItem In lstAbbr.SelectedItems
                ' Only the flag changes: the slot stays in the collection, so the other rows' Tag
                ' indexes remain valid, and the row drops out at the rebuild.
                AbbrCollection(CInt(item.Tag)).EditFlag = CEnumDefine.EEditFlag.Deleted
            Next
            DispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
