' A wizard page that lists the maintenance device's tracks and lets the user mark which ones to
' include, keeping the choice in the shared maintenance object's DataSelected flags. LoadData
' takes the device list, management info, Next/Back buttons, help name and password-only mode from
' the parent wizard form, then builds the columns and rows. Each row's Tag keeps the track's
' position, and later actions (select, unselect, confirm, status text) use that position to reach
' DataSelected, TargetDeviceCollection and the track collection. After a selection change,
' updateSelectedLabel rewrites the status column and counter, then updateButtonEnable recomputes
' which buttons and menu items are usable. A search dialog and a device list dialog are opened
' modally from this page.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData

Namespace Wizard.track

Public Class SelectTargetTrack
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' Shared wizard objects filled in by LoadData; they stay Nothing until it runs, so every
    ''' handler below relies on LoadData having been called first.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    Private m_DeviceList As CDeviceList
    Private myNextButton As Button
    ''' <summary>
    ''' Format string for the counter label, filled with the number of selected tracks and then the
    ''' number of listed rows.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.getResource("Count_Current")
    Private m_MaintenanceDevice As CMaintenanceDevice

    ''' <summary>
    ''' Texts for the first column: selected, not selected, or being edited.
    ''' </summary>
    Private STR_STATUS_SELECT As String = CResourceUtility.getResource("Status_Select")
    Private STR_STATUS_UNSELECT As String = CResourceUtility.getResource("Status_UnSelect")
    Private STR_STATUS_EDITING As String = CResourceUtility.getResource("Status_Editing")

    ''' <summary>
    ''' Set from the wizard in LoadData; it decides whether column 1 shows track passwords or track
    ''' names, both in the header and in each row.
    ''' </summary>
    Private m_PasswordOnly As Boolean = False

    Private m_HelpNamespace As String

    Private m_HelpKeyword As String


    Public Sub New()

        Me.InitializeComponent()

        '以下のコードは必要です。
        CUtil.InitFont(Me.Controls)

    End Sub

    ''' <summary>
    ''' The value column takes the width left after the two fixed 80-pixel columns plus 20 more
    ''' pixels, so a 500-pixel list gives it 320. This reads m_PasswordOnly, so it must run after
    ''' LoadData has set that flag.
    ''' </summary>
    Private Sub initListView()

        Me.ltvDeviceList.View = View.Details
        Me.ltvDeviceList.MultiSelect = True
        Me.ltvDeviceList.GridLines = True
        Me.ltvDeviceList.CheckBoxes = False
        Me.ltvDeviceList.HideSelection = False
        Me.ltvDeviceList.FullRowSelect = True
        Me.ltvDeviceList.HoverSelection = False

        Me.ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable

        ' Clearing first lets each LoadData rebuild the columns without duplicating them.
        Me.ltvDeviceList.Columns.Clear()

        Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Select"), 80, HorizontalAlignment.Left)
        If (m_PasswordOnly) Then
            Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Password"), Me.ltvDeviceList.Width - 160 - 20, HorizontalAlignment.Left)
        Else
            Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_TrackName"), Me.ltvDeviceList.Width - 160 - 20, HorizontalAlignment.Left)
        End If
        Me.ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_EntryDeviceCount"), 80, HorizontalAlignment.Right)

    End Sub

    ''' <summary>
    ''' Needs this control to sit on a form implementing IWizardMain: DirectCast throws for any
    ''' other form type, and with no parent form the member access fails with a null reference.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
        Me.ctmSelect.Name = "ctmSelect"
        Me.ctmUnselect.Name = "ctmUnselect"
        Me.ctmSearch.Name = "ctmSearch"
        Me.ctmConfirmDevice.Name = "ctmConfirmDevice"
        CResourceUtility.SetResourceContext(Me, Me.ctmDataList)

        m_DeviceManagementInfoCollection = DirectCast(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = DirectCast(Me.ParentForm, IWizardMain).DeviceList
        myNextButton = DirectCast(Me.ParentForm, IWizardMain).WizrardNextButton
        DirectCast(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False
        m_MaintenanceDevice = DirectCast(Me.ParentForm, IWizardMain).MaintenanceDevice
        m_PasswordOnly = DirectCast(Me.ParentForm, IWizardMain).TrackTypeIsPasswordOnly

        m_HelpNamespace = DirectCast(Me.ParentForm, IWizardMain).HelpName
        m_HelpKeyword = "/data/PSDA_MultiEditTrack.html#MultiTrack5"

        ' Marks each management info whose host address appears in the wizard's device list and
        ' clears the mark on the rest, so flags from an earlier load do not linger. Matching is
        ' exact string equality, e.g. a device with host address hostA marks only the info whose
        ' address is the same text.
        Dim deviceHostAddress As New Collections.Specialized.StringCollection()
        For Each device As CDevice In Me.m_DeviceList
            deviceHostAddress.Add(device.HostAddress)
        Next
        For Each devInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If deviceHostAddress.Contains(devInfo.HostAddress) Then
                devInfo.IsSelected1 = True
            Else
                devInfo.IsSelected1 = False
            End If
        Next

        ' Columns are built before rows because showTrackList adds three values per row to match
        ' them.
        initListView()


        showTrackList()

    End Sub

    ''' <summary>
    ''' Rows take their values from DeviceDataB02, and each Tag stores the position in its
    ''' TrackCollection; the same position indexes TargetDeviceCollection for the device count and
    ''' DataSelected elsewhere. For example, with three tracks where the second is edited, two rows
    ''' appear, with Tags 0 and 2.
    ''' </summary>
    Private Sub showTrackList()
        Dim track As Device.UserAuth.CTrackInfo
        Dim item As ListViewItem
        Dim list As New ArrayList

        ltvDeviceList.Items.Clear()

        For i As Integer = 0 To m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
            track = m_MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection(i)

            ' Only tracks as loaded (not yet edited) are listed. Other tracks never get a row, so
            ' they cannot be picked here.
            If track.EditFlag = Device.Common.CEnumDefine.EEditFlag.NO_EDIT Then
                item = New ListViewItem("")
                item.Tag = i
                If m_PasswordOnly Then
                    item.SubItems.Add(track.TrackSetting.TrackPassword)
                Else
                    item.SubItems.Add(track.TrackSetting.TrackName)
                End If
                item.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString())
                list.Add(item)
            End If
        Next

        ' Copies the rows into an array for one AddRange between BeginUpdate and EndUpdate, so the
        ' list redraws once. With no listed tracks the array is empty (upper bound -1) and
        ' AddRange adds nothing.
        Dim items(list.Count - 1) As ListViewItem
        Dim j As Integer
        For j = 0 To list.Count - 1
            items(j) = list(j)
        Next

        Me.ltvDeviceList.BeginUpdate()
        Me.ltvDeviceList.Items.AddRange(items)
        Me.ltvDeviceList.EndUpdate()

        ' Provisional counter showing zero selected; updateSelectedLabel below replaces it with
        ' the real count.
        lblListCount.Text = String.Format(listCountLable, 0, items.Length)

        ' Highlights the first row so the buttons have a target at once; updateSelectedLabel then
        ' sets their enabled state from this highlight.
        If (items.Length > 0) Then
            ltvDeviceList.Items(0).Selected = True
            ltvDeviceList.Items(0).Focused = True
        End If
        ltvDeviceList.Focus()

        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' Walks every row, counts those whose DataSelected flag is set and rewrites each status text;
    ''' the edit flag is read from DeviceData's track collection at the row's Tag position. Example:
    ''' four rows with Tags 0, 1, 3 and 4, and DataSelected true at 1 and 4, give the counter the
    ''' values 2 and 4.
    ''' </summary>
    Private Sub updateSelectedLabel()
        Dim count As Integer = 0
        Dim total As Integer = 0

        Dim itemIndex As Integer
        Dim item As ListViewItem
        For Each item In Me.ltvDeviceList.Items
            total += 1
            itemIndex = Convert.ToInt32(item.Tag)
            If Me.m_MaintenanceDevice.DataSelected(itemIndex) Then
                count += 1
            End If

            Dim track As Device.UserAuth.CTrackInfo
            track = Me.m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(itemIndex)

            ' Rows for tracks that are edited show the editing status instead of a select
            ' state.
            If track.EditFlag = Device.Common.CEnumDefine.EEditFlag.NO_EDIT Then
                If Me.m_MaintenanceDevice.DataSelected(itemIndex) Then
                    item.Text = STR_STATUS_SELECT
                Else
                    item.Text = STR_STATUS_UNSELECT
                End If
            Else
                item.Text = STR_STATUS_EDITING

            End If
        Next

        lblListCount.Text = String.Format(listCountLable, count, total)

        ' Next stays enabled whatever the count, including when no track is selected.
        myNextButton.Enabled = True

        updateButtonEnable()

        Return

    End Sub

    ''' <summary>
    ''' Marks every highlighted row through its Tag position; the refresh afterwards updates the
    ''' counter, the status texts and the button states.
    ''' </summary>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        Dim index As Integer
        Dim item As ListViewItem
        For Each item In ltvDeviceList.SelectedItems
            index = Convert.ToInt32(item.Tag)
            Me.m_MaintenanceDevice.DataSelected(index) = True
        Next

        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' Clears DataSelected for highlighted rows; rows that fail the edit check keep their flag and
    ''' their status text.
    ''' </summary>
    Private Sub btnUnselect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click

        Dim index As Integer
        Dim track As Device.UserAuth.CTrackInfo
        Dim item As ListViewItem
        For Each item In ltvDeviceList.SelectedItems
            index = Convert.ToInt32(item.Tag)
            track = Me.m_MaintenanceDevice.DeviceData.Authentication.TrackCollection(index)

            ' Only unedited tracks can be unselected. Selecting has no such check.
            If track.EditFlag = Device.Common.CEnumDefine.EEditFlag.NO_EDIT Then
                Me.m_MaintenanceDevice.DataSelected(index) = False
            End If
        Next

        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' Works on the first highlighted row only. updateButtonEnable disables this button when
    ''' several rows are highlighted, and with none highlighted the early return makes it do
    ''' nothing.
    ''' </summary>
    Private Sub btnConfirmDevice_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfirmDevice_Acs.Click
        If (Me.ltvDeviceList.SelectedItems.Count = 0) Then
            Return
        End If
        Dim item As ListViewItem = ltvDeviceList.SelectedItems(0)
        Dim dataIndex As Integer = Convert.ToInt32(item.Tag)

        ' Builds the management info list for the track at that position from the maintenance
        ' object and the wizard's shared collection.
        Dim deviceList As CDeviceManagementInfoCollection = CMaintenanceDataUtility.GetTargetDeviceManagementList(dataIndex, Me.m_MaintenanceDevice, Me.m_DeviceManagementInfoCollection)

        Dim fDeviceList As New FDeviceListForData()
        fDeviceList.HelpProvider1.HelpNamespace = Me.m_HelpNamespace
        fDeviceList.HelpProvider1.SetHelpKeyword(fDeviceList, "/data/PSDA_MultiEditTrack.html#MultiTrack5")

        fDeviceList.DeviceManagementInfoCollection = deviceList
        ' The dialog gets the column header (password or track name) and the row's value from that
        ' column, so it labels the data the same way as this list.
        fDeviceList.DataLabel = ltvDeviceList.Columns(1).Text
        fDeviceList.Data = ltvDeviceList.SelectedItems(0).SubItems(1).Text

        ' Modal. The dialog is disposed as soon as it closes, because a form shown with ShowDialog
        ' is not disposed when it closes.
        fDeviceList.ShowDialog(Me)
        fDeviceList.Dispose()

    End Sub

    Private Sub btnSearch_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Acs.Click

        Dim f As New FSearchKey()
        f.HelpProvider1.HelpNamespace = Me.m_HelpNamespace
        f.HelpProvider1.SetHelpKeyword(f, "/data/MT_Search.html")

        ' Removing before adding keeps at most one OnSearch subscription, so one search request
        ' runs OnSearch once.
        RemoveHandler f.SearchKey, AddressOf OnSearch
        AddHandler f.SearchKey, AddressOf OnSearch
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Finds the next row whose column-1 text contains Keyword, starting after the first
    ''' highlighted row; String.IndexOf makes the match case-sensitive. Example: with row 2 of 6
    ''' highlighted, rows 3 to 5 are searched first. If none match and the user agrees, rows 0 to 2
    ''' are searched, and if still nothing matches, row 2 is highlighted again.
    ''' </summary>
    Private Sub OnSearch(ByVal sender As Form, ByVal Keyword As String)

        Dim i As Integer
        Dim lastSelectedIndex As Integer = -1
        Dim currentIndex As Integer = -1
        Dim isFound As Boolean

        ' 前回選択された Index を記憶する
        If Me.ltvDeviceList.SelectedIndices.Count > 0 Then
            lastSelectedIndex = ltvDeviceList.SelectedIndices(0)
        End If

        '選択状態をすべて解除する
        For Each item As ListViewItem In ltvDeviceList.SelectedItems
            item.Selected = False
            item.Focused = False
        Next

        ' サーチ
        currentIndex = lastSelectedIndex + 1
        isFound = False

        For i = currentIndex To ltvDeviceList.Items.Count - 1
            If ltvDeviceList.Items(i).SubItems(1).Text.IndexOf(Keyword) = (-1) Then
            Else
                ' 見つけた
                lastSelectedIndex = i
                ltvDeviceList.Items(i).Selected = True
                ltvDeviceList.Items(i).Focused = True
                ltvDeviceList.Items(i).EnsureVisible()
                isFound = True
                Exit For
            End If
        Next

        ' No wrap prompt appears when nothing was highlighted, because the search then already
        ' covered every row.
        If Not isFound AndAlso (currentIndex > 0) Then
            If (MessageBox.Show(CResourceUtility.getResource("Warning_SearchFromBegin"), CResourceUtility.getResource("Title_Check"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                '先頭から
                For i = 0 To currentIndex - 1
                    If ltvDeviceList.Items(i).SubItems(1).Text.IndexOf(Keyword) = (-1) Then
                    Else
                        ' 見つけた
                        ltvDeviceList.Items(i).Selected = True
                        ltvDeviceList.Items(i).Focused = True
                        ltvDeviceList.Items(i).EnsureVisible()
                        isFound = True
                        Exit For
                    End If
                Next
            End If
        End If

        ' Restores the earlier highlight when nothing matched, so a failed search leaves the list
        ' as it was.
        If Not isFound AndAlso (lastSelectedIndex >= 0) Then
            ltvDeviceList.Items(lastSelectedIndex).Selected = True
            ltvDeviceList.Items(lastSelectedIndex).Focused = True
        End If

    End Sub

    ''' <summary>
    ''' The keyboard and the mouse can change which rows are highlighted, so the button states are
    ''' recomputed after each.
    ''' </summary>
    Private Sub ltvDeviceList_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        updateButtonEnable()

    End Sub

    Private Sub ltvDeviceList_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        updateButtonEnable()

    End Sub

    ''' <summary>
    ''' Select is usable only when some highlighted row is not yet selected, Unselect only when some
    ''' highlighted row is selected, and Confirm only when at most one row is highlighted. Example:
    ''' three rows highlighted, two of them selected, gives Select and Unselect enabled and Confirm
    ''' disabled. With nothing highlighted, Confirm stays enabled and its click handler returns at
    ''' once.
    ''' </summary>
    Private Sub updateButtonEnable()
        Dim selectedItemNum As Integer = Me.ltvDeviceList.SelectedIndices.Count
        Dim EnableSelect As Boolean = True
        Dim EnableUnselect As Boolean = True
        Dim EnableChkSetting As Boolean = True
        Try
            If selectedItemNum = 0 Then
                EnableSelect = False
                EnableUnselect = False
            Else
                Dim selectedNumber As Integer = Me.getCurrentSelectedCount()
                If selectedNumber = 0 Then
                    EnableUnselect = False
                End If

                Dim unSelectedNumber As Integer = Me.getCurrentUnselectedCount()
                If unSelectedNumber = 0 Then
                    EnableSelect = False
                End If
                If selectedItemNum > 1 Then
                    EnableChkSetting = False
                Else
                    'OK
                End If
            End If
        Catch ex As Exception

        Finally
            ' Set in Finally so the buttons are updated even if a count helper throws, using
            ' whatever values were decided before the exception.
            Me.btnSelect_Acs.Enabled = EnableSelect
            Me.btnUnselect_Acs.Enabled = EnableUnselect
            Me.btnConfirmDevice_Acs.Enabled = EnableChkSetting

        End Try
    End Sub

    ''' <summary>
    ''' Counts highlighted rows whose DataSelected flag is set; getCurrentUnselectedCount counts the
    ''' rest, so the two always add up to the number of highlighted rows.
    ''' </summary>
    Private Function getCurrentSelectedCount() As Integer

        Dim result As Integer = 0

        For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
            If Me.m_MaintenanceDevice.DataSelected(Convert.ToInt32(item.Tag)) Then
                result += 1
            End If
        Next

        Return result

    End Function

    Private Function getCurrentUnselectedCount() As Integer

        Dim result As Integer = 0

        For Each item As ListViewItem In Me.ltvDeviceList.SelectedItems
            If (Me.m_MaintenanceDevice.DataSelected(Convert.ToInt32(item.Tag)) = False) Then
                result += 1
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Double-click toggles: if any highlighted row is selected it runs Unselect, otherwise it runs
    ''' Select. Going through PerformClick reuses the button handlers and their refresh.
    ''' </summary>
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick

        If Me.getCurrentSelectedCount > 0 Then
            Me.btnUnselect_Acs.PerformClick()
        ElseIf Me.getCurrentUnselectedCount > 0 Then
            Me.btnSelect_Acs.PerformClick()
        End If
    End Sub

    ' 実装 IWizardPanel.OnChangeDeviceManagementInfo
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' Copies the buttons' enabled states, which updateButtonEnable keeps current, so each menu
    ''' item matches its button.
    ''' </summary>
    Private Sub ctmDeviceList_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDataList.Popup
        Me.ctmSelect.Enabled = Me.btnSelect_Acs.Enabled
        Me.ctmUnselect.Enabled = Me.btnUnselect_Acs.Enabled
        Me.ctmConfirmDevice.Enabled = Me.btnConfirmDevice_Acs.Enabled
        Me.ctmSearch.Enabled = Me.btnSearch_Acs.Enabled
    End Sub

    ''' <summary>
    ''' The menu commands delegate to the buttons so that both paths share one handler.
    ''' </summary>
    Private Sub ctmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
        Me.btnSelect_Acs.PerformClick()
    End Sub

    Private Sub ctmUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
        Me.btnUnselect_Acs.PerformClick()
    End Sub

    Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
        Me.btnSearch_Acs.PerformClick()
    End Sub

    Private Sub ctmConfirmDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmConfirmDevice.Click
        Me.btnConfirmDevice_Acs.PerformClick()
    End Sub

    ' 実装 IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    ' 実装 IWizardPanel.OnDeviceLockEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

End Class
End Namespace
