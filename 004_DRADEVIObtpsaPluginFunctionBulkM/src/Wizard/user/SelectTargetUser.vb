' Lets the operator mark which of the maintenance device's unedited authentication users are
' targets, using buttons, a context menu, double-click and a keyword search. LoadData must run
' first: it reads the shared wizard state from the parent form into fields that every handler
' uses, syncs IsSelected1 on each device entry, then builds the columns and rows. Each row's Tag
' is an index into the user collections, and the marked state lives in
' m_MaintenanceDevice.DataSelected at that index rather than in the list. After any change,
' updateSelectedLabel derives the status texts and count label from DataSelected and then calls
' updateButtonEnable, which the context menu mirrors.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace Wizard.user

    Public Class SelectTargetUser
        Implements IWizardPanel

        ''' <summary>
        ''' Taken from the parent wizard; LoadData rewrites IsSelected1 on every entry, and the
        ''' confirm handler passes it to CMaintenanceDataUtility to get one user's target devices.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection
        ''' <summary>
        ''' Only the host addresses of these devices are used, to decide each entry's IsSelected1.
        ''' </summary>
        Private m_DeviceList As v3.DataObjectV30B.CDeviceList

        ''' <summary>
        ''' The parent wizard's Next button, set to enabled on every status refresh.
        ''' </summary>
        Private myNextButton As Button
        ''' <summary>
        ''' Format string where placeholder 0 receives the marked row count and placeholder 1 the
        ''' total row count.
        ''' </summary>
        Private listCountLable As String = CResourceUtility.getResource("Count_Current")

        ''' <summary>
        ''' Holds the user collections, the DataSelected flags and TargetDeviceCollection that the
        ''' row Tags index into.
        ''' </summary>
        Private m_MaintenanceDevice As MaintenanceData.CMaintenanceDevice
        ''' <summary>
        ''' Status texts written into the first column of each row.
        ''' </summary>
        Private STR_STATUS_SELECT As String = CResourceUtility.getResource("Status_Select")
        Private STR_STATUS_UNSELECT As String = CResourceUtility.getResource("Status_UnSelect")
        Private STR_STATUS_EDITING As String = CResourceUtility.getResource("Status_Editing")
        ''' <summary>
        ''' The namespace goes to both dialogs, but the keyword set in LoadData goes only to the
        ''' device list dialog.
        ''' </summary>
        Private m_HelpNamespace As String
        Private m_HelpKeyword As String

        Public Sub New()
            MyBase.New()
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
            ' Runs after InitializeComponent so that the designer-created controls exist when
            ' their fonts are set.
            common.CUtil.InitFont(Me.Controls)
        End Sub

        ''' <summary>
        ''' The name column fills the width that is left: the list width minus 160 for the two
        ''' 80-pixel columns and 20 more, so a 500-pixel list gives 320.
        ''' </summary>
        Private Sub initListView()
            'ヘッダ設定
            Me.ltvDeviceList.View = View.Details
            Me.ltvDeviceList.MultiSelect = True
            Me.ltvDeviceList.GridLines = True            'グリッドライン表示
            Me.ltvDeviceList.CheckBoxes = False
            Me.ltvDeviceList.HideSelection = False '選択項目があるコントロールがフォーカスを失った時にその項目を選択するかどうか
            Me.ltvDeviceList.FullRowSelect = True    '全体を選択
            Me.ltvDeviceList.HoverSelection = False  '項目をマウスでポイントすると選択されるようにする
            Me.ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable    ' リストビューのカラムヘッダが押下したカラムヘッダに基づいて異なる列にあるアイテムを並べ替えるかどうか 

            ' Clearing first means a repeated call rebuilds the three columns instead of appending
            ' more.
            Me.ltvDeviceList.Columns.Clear()

            Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Select"), 80, HorizontalAlignment.Left)

            Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_UserName"), Me.ltvDeviceList.Width - 160 - 20, HorizontalAlignment.Left)

            Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_EntryDeviceCount"), 80, HorizontalAlignment.Right)

        End Sub

        Public Sub LoadData() Implements IWizardPanel.LoadData
            ' The menu items get their Name values below, before SetResourceContext processes
            ' ctmDataList.
            CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
            ' メニュー用の設定
            ctmSelect.Name = "ctmSelect"
            ctmUnselect.Name = "ctmUnselect"
            ctmSearch.Name = "ctmSearch"
            ctmConfirmDevice.Name = "ctmConfirmDevice"
            CResourceUtility.SetResourceContext(Me, ctmDataList)

            ' ParentForm must implement IWizardMain, or DirectCast throws InvalidCastException;
            ' these values are read once here and kept for all later handlers.
            Me.m_DeviceManagementInfoCollection = DirectCast(ParentForm, IWizardMain).DeviceManagementInfoCollection
            Me.m_DeviceList = DirectCast(ParentForm, IWizardMain).DeviceList
            Me.myNextButton = DirectCast(ParentForm, IWizardMain).WizrardNextButton
            Me.m_HelpNamespace = DirectCast(ParentForm, IWizardMain).HelpName
            Me.m_HelpKeyword = "/data/PSDA_MultiEditUser.html#MultiUser5"

            Dim backButtonHandler As Button = DirectCast(ParentForm, IWizardMain).WizrardBackButton
            ' Going back is blocked while this panel is loaded.
            backButtonHandler.Enabled = False

            Me.m_MaintenanceDevice = DirectCast(ParentForm, IWizardMain).MaintenanceDevice

            ' setting device-selection of Dialog A
            Dim selectedDevices As New System.Collections.Specialized.StringCollection
            ' StringCollection.Contains compares with case-sensitive string equality, so host
            ' addresses must match exactly.
            For Each device As v3.DataObjectV30B.CDevice In Me.m_DeviceList
                selectedDevices.Add(device.HostAddress)
            Next
            ' Earlier flags are overwritten: with devices A and B listed and entries A and C, A
            ' becomes selected and C unselected.
            For Each info As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
                If selectedDevices.Contains(info.HostAddress) Then
                    info.IsSelected1 = True
                Else
                    info.IsSelected1 = False
                End If
            Next

            ' Columns must exist before showUserList adds rows with sub items.
            initListView()
            showUserList()

        End Sub

        ''' <summary>
        ''' Lists users from the regular collection and then the VLAN collection, adding only those
        ''' whose EditFlag is None.
        ''' </summary>
        Private Sub showUserList()
            Dim listItem As ListViewItem
            Dim listItemArray As ListViewItem()
            Dim listItemArrayContainer As New ArrayList


            Me.ltvDeviceList.Items.Clear()

            Dim tmpUserInfo As Device.UserAuth.CUserInfo
            For i As Integer = 0 To Me.m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                tmpUserInfo = Me.m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection(i)

                If tmpUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.None Then
                    listItem = New ListViewItem("")
                    ' The Tag is the position within the collection being walked; every later
                    ' handler reads DataSelected and user data through it.
                    listItem.Tag = i
                    listItem.SubItems.Add(tmpUserInfo.AuthUserSetting.UserName)
                    listItem.SubItems.Add(Me.m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString)
                    listItemArrayContainer.Add(listItem)
                End If
            Next

            ' This loop restarts its index at 0 and reads TargetDeviceCollection at that same
            ' index, so two regular users and one VLAN user give Tags 0, 1 and 0.
            For i As Integer = 0 To Me.m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollectionVLAN.Count - 1
                tmpUserInfo = Me.m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollectionVLAN(i)

                If tmpUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.None Then
                    listItem = New ListViewItem("")
                    listItem.Tag = i
                    listItem.SubItems.Add(tmpUserInfo.AuthUserSetting.UserName)
                    listItem.SubItems.Add(Me.m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString)
                    listItemArrayContainer.Add(listItem)
                End If
            Next

            ' With no unedited users, this makes an empty array, and the label reads 0 of 0.
            ReDim listItemArray(listItemArrayContainer.Count - 1)
            For i As Integer = 0 To listItemArrayContainer.Count - 1
                listItemArray(i) = DirectCast(listItemArrayContainer(i), ListViewItem)
            Next

            ' Suspending redraw lets all rows go in with one repaint.
            Me.ltvDeviceList.BeginUpdate()
            Me.ltvDeviceList.Items.AddRange(listItemArray)
            Me.ltvDeviceList.EndUpdate()

            ' Interim text with zero marked; updateSelectedLabel replaces it with real counts at
            ' the end of this method.
            Me.lblListCount.Text = String.Format(listCountLable, 0, listItemArray.Length)

            If listItemArray.Length > 0 Then
                ' Highlighting the first row gives the buttons a target right away.
                Me.ltvDeviceList.Items(0).Selected = True
                ' キーボード操作が効くようにFocused を設定する
                Me.ltvDeviceList.Items(0).Focused = True
            End If
            Me.ltvDeviceList.Focus()

            updateSelectedLabel()
        End Sub

        ''' <summary>
        ''' Counts every row and the rows whose DataSelected flag is set, and rewrites each row's
        ''' status text; five rows with two marked give the format arguments 2 and 5.
        ''' </summary>
        Private Sub updateSelectedLabel()
            Dim index As Integer

            Dim selectedCount As Integer = 0
            Dim itemCount As Integer = 0

            For Each item As ListViewItem In Me.ltvDeviceList.Items
                itemCount += 1
                index = Convert.ToInt32(item.Tag)
                If Me.m_MaintenanceDevice.DataSelected(index) Then
                    selectedCount += 1
                End If

                ' The user for the status text is looked up in DeviceData's UserCollection at the
                ' row's Tag.
                Dim tmpUserInfo As Device.UserAuth.CUserInfo = Me.m_MaintenanceDevice.DeviceData.Authentication.UserCollection(index)
                ' Users not yet edited show Select or Unselect status; an edited user shows Editing.
                If tmpUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.None Then

                    If Me.m_MaintenanceDevice.DataSelected(index) Then
                        item.Text = Me.STR_STATUS_SELECT
                    Else
                        item.Text = Me.STR_STATUS_UNSELECT
                    End If
                Else
                    item.Text = Me.STR_STATUS_EDITING
                End If
            Next

            Me.lblListCount.Text = String.Format(listCountLable, selectedCount, itemCount)

            ' Next is enabled whatever the count, so leaving the panel with zero users marked is
            ' allowed.
            Me.myNextButton.Enabled = True

            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' Marks every highlighted row with no EditFlag check, then refreshes texts and buttons.
        ''' </summary>
        Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect_Acs.Click
            Dim curIndex As Integer
            For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
                curIndex = Convert.ToInt32(item.Tag)
                Me.m_MaintenanceDevice.DataSelected(curIndex) = True
            Next
            updateSelectedLabel()
        End Sub

        Private Sub btnUnselect_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnselect_Acs.Click
            Dim curIndex As Integer
            Dim tmpUserInfo As Device.UserAuth.CUserInfo
            For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
                curIndex = Convert.ToInt32(item.Tag)
                tmpUserInfo = Me.m_MaintenanceDevice.DeviceData.Authentication.UserCollection(curIndex)

                ' Only unedited users can be unmarked; others keep their DataSelected value.
                If tmpUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.None Then
                    Me.m_MaintenanceDevice.DataSelected(curIndex) = False
                End If
            Next
            updateSelectedLabel()
        End Sub

        ''' <summary>
        ''' Only the first highlighted row is used, and nothing happens when no row is highlighted.
        ''' </summary>
        Private Sub btnConfirmDevice_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfirmDevice_Acs.Click
            If Me.ltvDeviceList.SelectedItems.Count = 0 Then
                Return
            End If

            Dim userIndex As Integer = Convert.ToInt32(Me.ltvDeviceList.SelectedItems(0).Tag)
            ' The helper builds this user's target device list from the row index, the maintenance
            ' data and the full device collection.
            Dim targetDeivceList As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementList(userIndex, Me.m_MaintenanceDevice, Me.m_DeviceManagementInfoCollection)

            Dim devListForData As New common.FDeviceListForData
            devListForData.HelpProvider1.HelpNamespace = m_HelpNamespace
            devListForData.HelpProvider1.SetHelpKeyword(devListForData, m_HelpKeyword)

            devListForData.DeviceManagementInfoCollection = targetDeivceList
            ' The dialog shows the name column header as its label and the highlighted row's user
            ' name as its data.
            devListForData.DataLabel = Me.ltvDeviceList.Columns(1).Text
            devListForData.Data = Me.ltvDeviceList.SelectedItems(0).SubItems(1).Text
            devListForData.ShowDialog(Me)
            ' ShowDialog does not dispose the form, so it is disposed here once the dialog closes.
            devListForData.Dispose()
        End Sub


        Private Sub btnSearch_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch_Acs.Click
            Dim searchForm As New common.FSearchKey
            ' Removing before adding keeps exactly one subscription; the dialog raises SearchKey
            ' while it is still open, so OnSearch runs once per search request.
            RemoveHandler searchForm.SearchKey, AddressOf OnSearch
            AddHandler searchForm.SearchKey, AddressOf OnSearch
            searchForm.HelpProvider1.HelpNamespace = m_HelpNamespace
            searchForm.ShowDialog(Me)
            searchForm.Dispose()
        End Sub

        ''' <summary>
        ''' Finds the next row after the first highlighted one whose user name contains Keyword as a
        ''' case-sensitive substring; with rows ab, cd, abc, row 0 highlighted and keyword ab, row 2
        ''' is found.
        ''' </summary>
        Private Sub OnSearch(ByVal sender As System.Windows.Forms.Form, ByVal Keyword As String)
            Dim baseIndex As Integer = -1
            Dim isFound As Boolean
            Dim startIndex As Integer = -1
            If Me.ltvDeviceList.SelectedIndices.Count > 0 Then
                baseIndex = Me.ltvDeviceList.SelectedIndices(0)
            End If

            ' All highlights are cleared first so that only the match, or the restored row, ends
            ' up highlighted.
            For Each listItem As ListViewItem In Me.ltvDeviceList.SelectedItems
                listItem.Selected = False
                listItem.Focused = False
            Next

            ' With nothing highlighted, baseIndex is -1 and the pass starts at row 0.
            startIndex = baseIndex + 1

            isFound = False
            For i As Integer = startIndex To Me.ltvDeviceList.Items.Count - 1
                If Me.ltvDeviceList.Items(i).SubItems(1).Text.IndexOf(Keyword) <> -1 Then
                    baseIndex = i
                    Me.ltvDeviceList.Items(i).Selected = True
                    Me.ltvDeviceList.Items(i).Focused = True
                    Me.ltvDeviceList.Items(i).EnsureVisible()
                    isFound = True
                    Exit For
                End If
            Next

            If Not isFound Then
                ' If no row was selected, the forward pass already covered every row, so
                ' no restart is offered.
                If startIndex <> 0 Then
                    If MessageBox.Show(CResourceUtility.getResource("Warning_SearchFromBegin"), CResourceUtility.getResource("Title_Check"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The second pass covers rows 0 through startIndex - 1, which includes the
                        ' row the search started from.
                        For i As Integer = 0 To startIndex - 1
                            If Me.ltvDeviceList.Items(i).SubItems(1).Text.IndexOf(Keyword) <> -1 Then
                                Me.ltvDeviceList.Items(i).Selected = True
                                Me.ltvDeviceList.Items(i).Focused = True
                                Me.ltvDeviceList.Items(i).EnsureVisible()
                                isFound = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            ' When nothing matched, the row highlighted before the search is highlighted again; if
            ' none was, the list is left with no highlight.
            If Not isFound AndAlso baseIndex >= 0 Then
                Me.ltvDeviceList.Items(baseIndex).Selected = True
                Me.ltvDeviceList.Items(baseIndex).Focused = True
            End If
        End Sub

        Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
            updateButtonEnable()
        End Sub

        Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' Select needs a highlighted unmarked row and unselect a highlighted marked row; confirm
        ''' is disabled only when more than one row is highlighted, and its handler returns when
        ''' none is.
        ''' </summary>
        Private Sub updateButtonEnable()
            Dim selectedCount As Integer = Me.ltvDeviceList.SelectedIndices.Count
            Dim selfunc As Boolean = True
            Dim unselfunc As Boolean = True
            Dim editfunc As Boolean = True

            Try
                If selectedCount = 0 Then
                    'Disable Button
                    selfunc = False
                    unselfunc = False
                    ' The Finally block still applies the flags after this Return, so both buttons
                    ' end up disabled.
                    Return
                End If

                Dim selectedItemCount As Integer = getCurrentSelectedCount()
                If selectedItemCount = 0 Then
                    unselfunc = False
                End If

                Dim unselectedItemCount As Integer = getCurrentUnselectedCount()
                If unselectedItemCount = 0 Then
                    selfunc = False
                End If

                If selectedCount > 1 Then
                    editfunc = False
                End If
            Catch ex As Exception
                ' Do nothing
            Finally
                ' If an exception is caught, the flags keep whatever values were set before it
                ' occurred.
                Me.btnSelect_Acs.Enabled = selfunc
                Me.btnUnselect_Acs.Enabled = unselfunc
                Me.btnConfirmDevice_Acs.Enabled = editfunc
            End Try
        End Sub

        ''' <summary>
        ''' Counts only highlighted rows whose DataSelected flag is set; getCurrentUnselectedCount
        ''' counts the complementary set.
        ''' </summary>
        Private Function getCurrentSelectedCount() As Integer
            Dim selectedIndex As Integer
            Dim selectedCount As Integer = 0

            For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
                selectedIndex = Convert.ToInt32(item.Tag)
                If Me.m_MaintenanceDevice.DataSelected(selectedIndex) Then
                    selectedCount += 1
                End If
            Next
            Return selectedCount
        End Function

        Private Function getCurrentUnselectedCount() As Integer
            Dim selectedIndex As Integer
            Dim unselectedCount As Integer = 0

            For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
                selectedIndex = Convert.ToInt32(item.Tag)
                If Not Me.m_MaintenanceDevice.DataSelected(selectedIndex) Then
                    unselectedCount += 1
                End If
            Next
            Return unselectedCount
        End Function


        ''' <summary>
        ''' Toggles the marked state: if any highlighted row is marked, unselect runs; otherwise
        ''' select runs if any row is unmarked. Two highlighted rows with one marked both end up
        ''' unmarked when both users are unedited.
        ''' </summary>
        Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
            Dim selectedCount As Integer = getCurrentSelectedCount()
            If selectedCount > 0 Then
                Me.btnUnselect_Acs.PerformClick()
            Else
                Dim unselectedCount As Integer = getCurrentUnselectedCount
                If unselectedCount > 0 Then
                    Me.btnSelect_Acs.PerformClick()
                End If
            End If
        End Sub

        Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

        ''' <summary>
        ''' Each menu item takes its button's current Enabled value, so the menu follows the same
        ''' rules as updateButtonEnable.
        ''' </summary>
        Private Sub ctmDeviceList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDataList.Popup
            Me.ctmSelect.Enabled = Me.btnSelect_Acs.Enabled
            Me.ctmUnselect.Enabled = Me.btnUnselect_Acs.Enabled
            Me.ctmConfirmDevice.Enabled = Me.btnConfirmDevice_Acs.Enabled
            Me.ctmSearch.Enabled = Me.btnSearch_Acs.Enabled
        End Sub

        ''' <summary>
        ''' Menu actions go through the buttons so that each action's logic is kept in one handler.
        ''' </summary>
        Private Sub ctmSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmSelect.Click
            Me.btnSelect_Acs.PerformClick()
        End Sub

        Private Sub ctmUnselect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmUnselect.Click
            Me.btnUnselect_Acs.PerformClick()
        End Sub

        Private Sub ctmSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmSearch.Click
            Me.btnSearch_Acs.PerformClick()
        End Sub

        Private Sub ctmConfirmDevice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmConfirmDevice.Click
            Me.btnConfirmDevice_Acs.PerformClick()
        End Sub

        Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

        Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    End Class
End Namespace
