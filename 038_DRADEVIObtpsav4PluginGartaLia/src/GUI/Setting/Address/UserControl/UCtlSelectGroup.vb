' Plug-ins 176, 171 and 035 compile this file too, with IT5PH42PLUGIN, ICARUSPH10PLUGIN or DENEBRENNEVOPH10PLUGIN defined: their names and device data are V6.1.3's, V6.5's and V7.1's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' A program key's group destination: the group shown by number and name, another one picked
    ''' from the device's registered groups with Browse.
    ''' </summary>
    Public Class UCtlSelectGroup
        Inherits System.Windows.Forms.UserControl

        Friend lblTitleGroupNo As New Label With {.Name = "lblTitleGroupNo", .Text = "Group number", .Left = 8, .Top = 11, .Width = 120}
        ''' <summary>
        ''' Shows the display number (DispGroupAbbrNo). Browse also matches the picked row by this
        ''' text, while the stored number stays in mySelectGroupNo.
        ''' </summary>
        Friend lblGroupNo As New Label With {.Name = "lblGroupNo", .Left = 136, .Top = 11, .Width = 60}
        Friend lblGroupName As New Label With {.Name = "lblGroupName", .Left = 200, .Top = 11, .Width = 200}
        Friend WithEvents btnBrowse_AcsD As New Button With {.Name = "btnBrowse_AcsD", .Text = "Browse...", .Left = 408, .Top = 6, .Width = 88}

        ''' <summary>
        ''' The number the page stores (GroupAbbrNo), not the one it shows. It is empty until
        ''' ObjectToGUI, and GUIToObject returns it unchanged unless a confirmed Browse picks
        ''' another group.
        ''' </summary>
        Private mySelectGroupNo As String = ""
        ''' <summary>
        ''' Kept from ObjectToGUI only to pass to the selection dialog.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' The groups that both DispData and Browse search. It is Nothing until ObjectToGUI runs,
        ''' so that call has to come before either of them.
        ''' </summary>
        Private myGroupAbbrCollection As MfpData.Device.Address.CGroupAbbrCollection

        Public Sub New()
            Me.Controls.AddRange(New Control() {lblTitleGroupNo, lblGroupNo, lblGroupName, btnBrowse_AcsD})
        End Sub

        Public Sub InitControl()
            ' Marks the title as necessary. Each call adds one more '*', so two calls give "Group
            ' number**".
            lblTitleGroupNo.Text &= "*"
        End Sub

        ''' <summary>Shows the key's group (GroupAbbrNo) among the device's groups.</summary>
        Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As MfpData.CDevice, Optional ByVal blnVLAN As Boolean = False)
            myParameterInfo = objParameterInfo
            ' blnVLAN takes effect only where IT5PH42PLUGIN or DENEBRENNEVOPH10PLUGIN is defined.
            ' Other builds always use the main device data's groups.
            myGroupAbbrCollection = objDeviceInfo.DeviceData.Address.GroupAbbrCollection
#If IT5PH42PLUGIN Or DENEBRENNEVOPH10PLUGIN Then
            ' A key of the second network (VLAN) refers to that network's groups.
            If blnVLAN Then myGroupAbbrCollection = objDeviceInfo.DeviceDataVLAN.Address.GroupAbbrCollection
#End If
            ' The key's stored group number. DispData turns it into the number and name that are
            ' shown.
            mySelectGroupNo = objAddressInfo.GroupAbbrNo
            DispData()
        End Sub

        Public Sub GUIToObject(ByRef strGroupAbbrNo As String)
            ' Hands back the stored number, which only a confirmed Browse changes after
            ' ObjectToGUI.
            strGroupAbbrNo = mySelectGroupNo
        End Sub

        Private Sub DispData()
            ' Cleared first, so an empty or unregistered number shows blank labels instead of the
            ' previous group.
            lblGroupNo.Text = ""
            lblGroupName.Text = ""
            For Each objGroup As MfpData.Device.Address.CGroupAbbr In myGroupAbbrCollection
                ' Only registered groups (IsEntry) count, and the first match ends the search.
                If objGroup.IsEntry AndAlso objGroup.GroupAbbrNo = mySelectGroupNo Then
                    lblGroupNo.Text = objGroup.DispGroupAbbrNo
                    lblGroupName.Text = objGroup.Name
                    Exit For
                End If
            Next
        End Sub

        Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse_AcsD.Click
            Dim lstGroup As New ListView
            ' The first column is left empty in every row. The display number and the name fill
            ' sub-items 1 and 2.
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_Select", "", ""), 80)
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_GroupNo", "", ""), 80)
            lstGroup.Columns.Add(CResource.GetResource("ListColumn_GroupName", "", ""), 200)
            For Each objGroup As MfpData.Device.Address.CGroupAbbr In myGroupAbbrCollection
                ' Unregistered groups are left out, so only groups DispData could show are
                ' offered.
                If objGroup.IsEntry Then
                    With lstGroup.Items.Add("")
                        .SubItems.Add(objGroup.DispGroupAbbrNo)
                        .SubItems.Add(objGroup.Name)
                        ' Tag keeps the stored number, because the row shows only the display
                        ' number.
                        .Tag = objGroup.GroupAbbrNo
                    End With
                End If
            Next
            Using frmSelect As New FSelectList(Me.ParentForm, myParameterInfo, Nothing, lstGroup, "TreeItem_GroupSetting", FSelectList.DataType.SelectGroup)
                ' The dialog is given display numbers, and its result is read as one: the same
                ' text each row holds in sub-item 1.
                frmSelect.SelectedID = lblGroupNo.Text
                ' On Cancel neither the stored number nor the labels change. Using disposes the
                ' dialog either way.
                If frmSelect.ShowDialog() = DialogResult.OK Then
                    For Each objItem As ListViewItem In lstGroup.Items
                        ' Maps the picked display number back to the stored one. The loop has no
                        ' Exit For, so the last matching row wins, and no match leaves the old
                        ' number.
                        If objItem.SubItems(1).Text = frmSelect.SelectedID Then mySelectGroupNo = CStr(objItem.Tag)
                    Next
                    ' Refreshes the labels from the collection, so they show the picked group's
                    ' own display number and name.
                    DispData()
                End If
            End Using
        End Sub

    End Class
End Namespace
