' Shows a wizard page listing the unchanged address-book entries of the maintenance device, and
' lets the user mark each one as selected or unselected. LoadData takes shared objects from the
' parent wizard form, and showUserList then fills the list view. Each row's Tag is an integer
' index into the entry collections and into m_MaintenanceDevice.DataSelected. The select and
' unselect buttons, double-click and the context menu all write DataSelected and then call
' updateSelectedLabel, which refreshes the status text and counts and then updateButtonEnable. A
' search dialog highlights rows by name, and a confirm button opens a device-list dialog for one
' highlighted entry.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Wizard.abbr

    '''<summary> 複写内容選択(アドレス帳 (共有アドレス帳/ユーザー登録アドレス帳))処理に使用するUserControl クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>

    Public Class SelectTargetAbbr
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

#Region " メンバー "


        ''' <summary>
        ''' Both are taken from the parent wizard in LoadData. They are passed on to the device-list
        ''' dialog opened by the confirm button.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        Private m_DeviceList As CDeviceList

        Private myNextButton As Windows.Forms.Button

        ''' <summary>
        ''' This format string takes two arguments: the number of selected entries and the number of
        ''' listed rows.
        ''' </summary>
        Private listCountLable As String = CResourceUtility.getResource("Count_Current")
        ''' <summary>
        ''' Shared wizard state that holds the entry collections, the per-entry target device lists
        ''' and the DataSelected flags. Rows refer into it through their Tag index, so LoadData must
        ''' assign it before showUserList or any button handler runs.
        ''' </summary>
        Private m_MaintenanceDevice As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData.CMaintenanceDevice


        ''' <summary>
        ''' The status text shown in the first column: selected, unselected, or being edited.
        ''' </summary>
        Private STR_STATUS_SELECT As String = CResourceUtility.getResource("Status_Select")
        Private STR_STATUS_UNSELECT As String = CResourceUtility.getResource("Status_UnSelect")
        Private STR_STATUS_EDITING As String = CResourceUtility.getResource("Status_Editing")

        ' ImageList 内の位置
        Const IMAGE_INDEX_NO_ENTRY As Integer = 0
        Const IMAGE_INDEX_Box As Integer = 1
        Const IMAGE_INDEX_Fax As Integer = 2
        Const IMAGE_INDEX_Ftp As Integer = 3
        Const IMAGE_INDEX_Ifax As Integer = 4
        Const IMAGE_INDEX_Email As Integer = 5
        Const IMAGE_INDEX_Smb As Integer = 6
        Const IMAGE_INDEX_GroupFax As Integer = 7
        Const IMAGE_INDEX_GroupScan As Integer = 8
        Const IMAGE_INDEX_ProgramFax As Integer = 9
        Const IMAGE_INDEX_ProgramScan As Integer = 10
        Const IMAGE_INDEX_DELETE As Integer = 11
        Const IMAGE_INDEX_AbbrSipFax As Integer = 12
        Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
        Const IMAGE_INDEX_Server As Integer = 14
        ''' <summary>
        ''' IPFaxT38 uses image 13, the same image as IPAddressFax, so both send modes show the same
        ''' icon.
        ''' </summary>
        Const IMAGE_INDEX_IPFaxT38 As Integer = 13

        ''' <summary>
        ''' Copied to the search and device-list dialogs so that their help opens the same page as
        ''' this wizard step.
        ''' </summary>
        Private m_HelpNamespace As String
        Private m_HelpKeyword As String

#End Region

#Region " パブリックメソッド "

        ''' <summary>新しいインスタンスを生成します
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
            ' Applies the common font to the child controls created by InitializeComponent, so it
            ' must come after that call.
            CUtil.InitFont(Me.Controls)

            ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        End Sub

#End Region

#Region " パブリックイベント "
        ''' <summary>
        ''' These events satisfy the IWizardPanel contract so that the wizard can subscribe to every
        ''' page the same way.
        ''' </summary>
        Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
        Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
        Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
#End Region

#Region " プライベートメソッド "

        ''' <summary>実際のリスト ビュー内容の初期化を行います
        ''' </summary>
        ''' <remarks>
        ''' 1.各列の設定を行います<br/>
        ''' 2.本クラスの他のメソッドで登録するアイテムに表示する列は、表示する列を全て設定してから登録を行う必要があります<br/>
        ''' </remarks>
        Private Sub initListView()
            ' Clear removes the columns as well as the items, so repeated calls start from an
            ' empty header.
            ltvDeviceList.Clear()

            ltvDeviceList.View = View.Details
            ltvDeviceList.MultiSelect = True
            ltvDeviceList.GridLines = True
            ltvDeviceList.CheckBoxes = False
            ltvDeviceList.HideSelection = False
            ltvDeviceList.FullRowSelect = True
            ltvDeviceList.HoverSelection = False
            ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable
            ' The send-mode icon goes in the state image slot, which is set per row through
            ' StateImageIndex.
            ltvDeviceList.StateImageList = imgSendMode

            Dim size As Integer()
            size = New Integer() {60, 100, 50, 120, 80}

            ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Select"), size(0), HorizontalAlignment.Left)
            ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_AbbrName"), size(1), HorizontalAlignment.Left)
            ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_SendMode"), size(2), HorizontalAlignment.Left)
            ' The address column takes whatever width the other four columns leave, less 20 for
            ' the scroll bar. For a 600-pixel list that is 600 - 60 - 100 - 50 - 80 - 20 = 290.
            ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_Address"), (ltvDeviceList.Width - size(0) - size(1) - size(2) - size(4)) - 20, HorizontalAlignment.Left)
            ltvDeviceList.Columns.Add(CResourceUtility.getResource("Column_EntryDeviceCount"), size(4), HorizontalAlignment.Right)
        End Sub


        ''' <summary>
        ''' Builds one row per unchanged entry from the normal collection and then from the VLAN
        ''' collection. It replaces the list contents in one update and highlights the first row,
        ''' then refreshes the labels and buttons.
        ''' </summary>
        Private Sub showUserList()
            Dim userSelectList As New ArrayList
            For i = 0 To m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                Dim abb As Device.Address.CAbbr = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollection(i)
                ' Only unchanged entries (NoEdit) are listed. Every other row in the list comes from
                ' these two loops.
                If abb.EditFlag <> Device.Common.CEnumDefine.EEditFlag.NoEdit Then
                    Continue For
                End If
                Dim item As New ListViewItem("")
                ' The Tag stores the entry's index within its source collection. Later handlers
                ' convert it back with Convert.ToInt32 to look up DataSelected and the entry data.
                item.Tag = i
                item.StateImageIndex = getImageIndex(abb)
                item.SubItems.Add(abb.Name)
                item.SubItems.Add(CResourceUtility.getResource("SendMode_" & abb.SendConfiguration.AddressInfo.SendMode))
                item.SubItems.Add(abb.SendConfiguration.AddressInfo.GetAddressString())
                ' The last column shows how many target devices are registered for the entry at
                ' this index.
                item.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString)
                userSelectList.Add(item)
            Next

            For i = 0 To m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollectionVLAN.Count - 1
                Dim abb As Device.Address.CAbbr = m_MaintenanceDevice.DeviceDataB02.Address.AbbrCollectionVLAN(i)
                If abb.EditFlag <> Device.Common.CEnumDefine.EEditFlag.NoEdit Then
                    Continue For
                End If
                Dim item As New ListViewItem("")
                item.Tag = i
                item.StateImageIndex = getImageIndex(abb)
                item.SubItems.Add(abb.Name)
                item.SubItems.Add(CResourceUtility.getResource("SendMode_" & abb.SendConfiguration.AddressInfo.SendMode))
                item.SubItems.Add(abb.SendConfiguration.AddressInfo.GetAddressString())
                item.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(i).Count.ToString)
                userSelectList.Add(item)
            Next

            ' The rows are copied into an array so that AddRange can insert them in one call
            ' between BeginUpdate and EndUpdate. With no rows the array has length 0 and nothing
            ' is added.
            Dim lvil(userSelectList.Count - 1) As ListViewItem
            For i As Integer = 0 To userSelectList.Count - 1
                lvil(i) = CType(userSelectList(i), ListViewItem)
            Next
            ltvDeviceList.BeginUpdate()
            ltvDeviceList.Items.Clear()
            ltvDeviceList.Items.AddRange(lvil)
            ltvDeviceList.EndUpdate()
            ' This shows 0 selected out of the row count for now; updateSelectedLabel, called
            ' below, recomputes the selected figure.
            lblListCount.Text = String.Format(listCountLable, 0, lvil.Length)

            ' The first row is highlighted only when the list has rows, so the buttons start
            ' enabled for it. An empty list leaves them disabled.
            If lvil.Length > 0 Then
                ltvDeviceList.Items.Item(0).Selected = True
                ltvDeviceList.Items.Item(0).Focused = True
            End If
            ltvDeviceList.Focus()
            updateSelectedLabel()
        End Sub

        ''' <summary>
        ''' Maps the entry's send-mode string to an icon position in the image list by exact string
        ''' comparison. For example, "BoxFiery" returns 1 and "WebDav" returns 14. Any mode not
        ''' listed, including an empty one, returns 0.
        ''' </summary>
        Private Function getImageIndex(ByVal abbr As CAbbr) As Integer
            Dim sendMode As String = abbr.SendConfiguration.AddressInfo.SendMode

            If sendMode = "Email" Then
                Return IMAGE_INDEX_Email
            ElseIf sendMode = "Ftp" Then
                Return IMAGE_INDEX_Ftp
            ElseIf sendMode = "Smb" Then
                Return IMAGE_INDEX_Smb
            ElseIf sendMode = "Fax" Then
                Return IMAGE_INDEX_Fax
            ElseIf sendMode = "Ifax" Then
                Return IMAGE_INDEX_Ifax
            ElseIf sendMode = "SipFax" Then
                Return IMAGE_INDEX_AbbrSipFax
            ElseIf sendMode = "IPAddressFax" Then
                Return IMAGE_INDEX_AbbrIPAddressFax
            ElseIf sendMode = "Box" Then
                Return IMAGE_INDEX_Box
            ElseIf sendMode = "BoxBody" Then
                Return IMAGE_INDEX_Box
            ElseIf sendMode = "BoxFiery" Then
                Return IMAGE_INDEX_Box
            ElseIf sendMode = "WebDav" Then
                Return IMAGE_INDEX_Server
            ElseIf sendMode = "IPFaxT38" Then
                Return IMAGE_INDEX_IPFaxT38
            End If
            Return IMAGE_INDEX_NO_ENTRY
        End Function

        ''' <summary>選択中のデータ数ラベルを更新します
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Private Sub updateSelectedLabel()
            Dim targetNumner As Integer
            Dim total As Integer = 0
            Dim unselect_total As Integer = 0

            Dim abbr As CAbbr

            ' Walks every row once and counts rows and selected entries. It also sets each row's
            ' status text from the entry's edit flag and its DataSelected value.
            For Each item As ListViewItem In ltvDeviceList.Items
                unselect_total += 1
                targetNumner = System.Convert.ToInt32(item.Tag)
                ' total counts rows whose DataSelected flag is set, while unselect_total counts
                ' every listed row. For example, 3 flagged rows out of 10 give the format
                ' arguments 3 and 10.
                If m_MaintenanceDevice.DataSelected(targetNumner) Then
                    total += 1
                End If
                'ListViewに表示する項目の設定
                abbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(targetNumner)

                ' Rows whose entry is not unchanged (NoEdit) show the editing status instead of
                ' select/unselect.
                If abbr.EditFlag = CEnumDefine.EEditFlag.NoEdit Then
                    If m_MaintenanceDevice.DataSelected(targetNumner) Then
                        item.Text = STR_STATUS_SELECT
                    Else
                        item.Text = STR_STATUS_UNSELECT
                    End If
                Else
                    item.Text = STR_STATUS_EDITING
                End If
            Next
            lblListCount.Text = String.Format(listCountLable, total, unselect_total)
            ' The wizard's Next button is enabled whenever the labels are refreshed, whatever the
            ' selection count.
            myNextButton.Enabled = True

            ' Button states depend on DataSelected, so they are recomputed after every change to
            ' it.
            updateButtonEnable()
        End Sub

#End Region

#Region " コントロールイベント "

        Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
            Dim targetNumber As Integer

            ' Marks each highlighted row's entry as selected. Rows that are already selected stay
            ' selected.
            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                targetNumber = System.Convert.ToInt32(item.Tag)
                m_MaintenanceDevice.DataSelected(targetNumber) = True
            Next
            updateSelectedLabel()
        End Sub

        Private Sub btnUnselect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click
            Dim targetNumber As Integer
            Dim abbr As CAbbr

            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                targetNumber = System.Convert.ToInt32(item.Tag)
                abbr = m_MaintenanceDevice.DeviceData.Address.AbbrCollection(targetNumber)
                ' Only unchanged entries (NoEdit) can be unselected. Any other highlighted row keeps its
                ' state.
                If abbr.EditFlag = CEnumDefine.EEditFlag.NoEdit Then
                    m_MaintenanceDevice.DataSelected(targetNumber) = False
                End If

            Next
            updateSelectedLabel()
        End Sub

        Private Sub btnConfirmDevice_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfirmDevice_Acs.Click
            If ltvDeviceList.SelectedItems.Count = 0 Then
                Return
            End If

            ' Only the first highlighted row is used; updateButtonEnable disables this button when
            ' more than one row is highlighted.
            Dim targetIndex As Integer = System.Convert.ToInt32(ltvDeviceList.SelectedItems.Item(0).Tag)
            Dim deviceMngInfoList As CDeviceManagementInfoCollection
            deviceMngInfoList = CMaintenanceDataUtility.GetTargetDeviceManagmentInfoList(targetIndex, m_MaintenanceDevice, m_DeviceManagementInfoCollection)

            targetIndex = System.Convert.ToInt32(ltvDeviceList.SelectedItems.Item(0).Tag)

            Dim originalAbbrList As CAbbrCollection
            ' The range runs from targetIndex to targetIndex + 1, which takes just the one entry.
            originalAbbrList = CMaintenanceDataUtility.GetOriginalAbbrListFull(m_DeviceList, m_MaintenanceDevice, targetIndex, targetIndex + 1)


            Dim fAbbr As New FDeviceListForData
            fAbbr.IsAddr = True
            fAbbr.HelpProvider1.HelpNamespace = m_HelpNamespace
            fAbbr.HelpProvider1.SetHelpKeyword(fAbbr, m_HelpKeyword)

            fAbbr.DeviceManagementInfoCollection = deviceMngInfoList

            fAbbr.CAbbrList = originalAbbrList

            fAbbr.DataLabel = ltvDeviceList.Columns(1).Text
            fAbbr.Data = ltvDeviceList.SelectedItems.Item(0).SubItems(1).Text
            ' The dialog is modal, and it is disposed explicitly because ShowDialog does not
            ' dispose the form when it closes.
            fAbbr.ShowDialog(Me)
            fAbbr.Dispose()

        End Sub


        Private Sub btnSearch_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch_Acs.Click
            Dim fSearchkey As New FSearchKey
            ' Removing the handler before adding it keeps exactly one subscription, so OnSearch
            ' runs once per search request.
            RemoveHandler fSearchkey.SearchKey, AddressOf OnSearch
            AddHandler fSearchkey.SearchKey, AddressOf OnSearch
            fSearchkey.HelpProvider1.HelpNamespace = m_HelpNamespace

            fSearchkey.ShowDialog(Me)
            fSearchkey.Dispose()
        End Sub

        ''' <summary>
        ''' Searches forward, starting just after the first highlighted row, for a row whose name
        ''' column contains Keyword (case-sensitive IndexOf). If that finds nothing, it offers to
        ''' search again from the top. When nothing matches at all, it highlights the original row
        ''' again.
        ''' </summary>
        Private Sub OnSearch(ByVal sender As Form, ByVal Keyword As String)
            Dim searchPoint As Integer = -1

            Dim matchFlag As Boolean
            Dim currentIndex As Integer = -1

            ' searchPoint remembers the first highlighted row. It stays -1 when nothing is
            ' highlighted.
            If (ltvDeviceList.SelectedIndices.Count > 0) Then
                searchPoint = ltvDeviceList.SelectedIndices(0)
            End If

            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                item.Selected = False
                item.Focused = False
            Next

            ' For example, with row 3 highlighted the forward pass checks rows 4 to the end. After
            ' a Yes answer the second pass checks rows 0 to 3.
            currentIndex = searchPoint + 1
            matchFlag = False

            For i As Integer = currentIndex To ltvDeviceList.Items.Count - 1
                If (ltvDeviceList.Items.Item(i).SubItems(1).Text).IndexOf(Keyword) <> -1 Then
                    searchPoint = i
                    ltvDeviceList.Items.Item(i).Selected = True
                    ltvDeviceList.Items.Item(i).Focused = True
                    ltvDeviceList.Items.Item(i).EnsureVisible()
                    matchFlag = True
                    Exit For
                End If
            Next

            ' The wrap prompt is not shown when nothing was highlighted, because the search then
            ' already covered every row.
            If (Not matchFlag) AndAlso (currentIndex > 0) AndAlso (MessageBox.Show(CResourceUtility.getResource("Warning_SearchFromBegin"), CResourceUtility.getResource("Title_Check"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                For i As Integer = 0 To currentIndex - 1
                    If (ltvDeviceList.Items.Item(i).SubItems(1).Text).IndexOf(Keyword) <> -1 Then
                        ltvDeviceList.Items.Item(i).Selected = True
                        ltvDeviceList.Items.Item(i).Focused = True
                        ltvDeviceList.Items.Item(i).EnsureVisible()
                        matchFlag = True
                        Exit For
                    End If
                Next
            End If

            ' 検索対象なし

            If (Not matchFlag) AndAlso (searchPoint >= 0) Then
                ' searchPoint still holds the row that was highlighted before the search. That
                ' highlight was cleared above, so it is restored here.
                ltvDeviceList.Items.Item(searchPoint).Selected = True
                ltvDeviceList.Items.Item(searchPoint).Focused = True
            End If

        End Sub

        ''' <summary>
        ''' The columns are built on Load, before LoadData adds rows, because items can only show
        ''' the columns that already exist.
        ''' </summary>
        Private Sub SelectTargetAbbr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            initListView()

        End Sub

        ''' <summary>
        ''' Keyboard and mouse can change which rows are highlighted, so the button states are
        ''' recomputed after each.
        ''' </summary>
        Private Sub ltvDeviceList_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
            updateButtonEnable()
        End Sub

        Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' デバイスリストの選択状態に応じて、selectボタン、unselectボタン、確認ボタンの利用可不可を設定する
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Private Sub updateButtonEnable()
            ' Each button starts enabled and is switched off by the checks below. With 2
            ' highlighted rows where both are selected, unselect and select-all are judged
            ' separately: select is off, unselect is on, and confirm is off.
            Dim selectedCount As Integer = ltvDeviceList.SelectedIndices.Count
            Dim selectEnable As Boolean = True
            Dim unselectEnable As Boolean = True
            Dim confirmEnable As Boolean = True
            Dim entryDeviceCount As Integer

            Try
                'リスト上で項目が一つも選択されていない場合、全てのボタンを無効化する
                If selectedCount = 0 Then
                    selectEnable = False
                    unselectEnable = False
                    confirmEnable = False
                    ' Exit Sub inside Try still runs the Finally block, so all three buttons are
                    ' disabled when nothing is highlighted.
                    Exit Sub
                End If

                '複数選択時、選択数が0件データ中にあるなら、unselectボタンを無効化する
                entryDeviceCount = getCurrentSelectedCount()
                If entryDeviceCount = 0 Then
                    unselectEnable = False
                End If

                '複数選択時、非選択数が0件データ中にあるなら、selectボタンを無効化する
                entryDeviceCount = getCurrentUnselectedCount()
                If entryDeviceCount = 0 Then
                    selectEnable = False
                End If

                '複数選択時、確認ボタンを無効化する
                If selectedCount > 1 Then
                    confirmEnable = False
                End If

            Catch ex As Exception
            Finally
                ' The Finally block applies the computed states on every path out of the Try,
                ' including the early exit.
                btnSelect_Acs.Enabled = selectEnable
                btnUnselect_Acs.Enabled = unselectEnable
                btnConfirmDevice_Acs.Enabled = confirmEnable
            End Try

        End Sub

        ''' <summary>選択状態デバイスの数をカウントする
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Private Function getCurrentSelectedCount() As Integer
            ' Counts highlighted rows whose entry is flagged in DataSelected.
            ' getCurrentUnselectedCount counts the rest, so the two always add up to the number of
            ' highlighted rows.
            Dim targetNumber As Integer
            Dim entryDeviceCount As Integer = 0

            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                targetNumber = System.Convert.ToInt32(item.Tag)
                If m_MaintenanceDevice.DataSelected(targetNumber) Then
                    entryDeviceCount += 1
                End If
            Next
            Return entryDeviceCount
        End Function

        ''' <summary>非選択状態デバイスの数をカウントする
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Private Function getCurrentUnselectedCount() As Integer
            Dim entryDeviceCount As Integer = 0
            Dim targetNumber As Integer
            For Each item As ListViewItem In ltvDeviceList.SelectedItems
                targetNumber = System.Convert.ToInt32(item.Tag)
                If m_MaintenanceDevice.DataSelected(targetNumber) = False Then
                    entryDeviceCount += 1
                End If
            Next
            Return entryDeviceCount
        End Function

        ''' <summary>
        ''' Double-click toggles the highlighted rows. If any of them is selected it acts as
        ''' Unselect; otherwise it acts as Select.
        ''' </summary>
        Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
            If getCurrentSelectedCount() > 0 Then
                btnUnselect_Acs.PerformClick()
            ElseIf getCurrentUnselectedCount() > 0 Then
                btnSelect_Acs.PerformClick()
            End If
        End Sub


#Region "メニュー設定"
        ''' <summary>
        ''' The context menu items mirror the enabled state of their matching buttons, so both
        ''' routes allow the same actions.
        ''' </summary>
        Private Sub ctmDeviceList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDataList.Popup
            ctmSelect.Enabled = btnSelect_Acs.Enabled
            ctmUnselect.Enabled = btnUnselect_Acs.Enabled
            ctmConfirmDevice.Enabled = btnConfirmDevice_Acs.Enabled
            ctmSearch.Enabled = btnSearch_Acs.Enabled
        End Sub

        Private Sub ctmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
            btnSelect_Acs.PerformClick()
        End Sub

        Private Sub ctmUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
            btnUnselect_Acs.PerformClick()
        End Sub
        Private Sub ctmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSearch.Click
            btnSearch_Acs.PerformClick()
        End Sub
        Private Sub ctmConfirmDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmConfirmDevice.Click
            btnConfirmDevice_Acs.PerformClick()
        End Sub

#End Region


#End Region

#Region "UserControl Life cycle定義"
        ''' <summary>
        ''' Called by the wizard when this page is shown. It applies the localized resources, then
        ''' reads the shared objects from the parent form and fills the list. The parent form must
        ''' implement IWizardMain, or the first CType fails.
        ''' </summary>
        Public Sub LoadData() Implements IWizardPanel.LoadData
            CResourceUtility.SetResource(Me, ToolTip1, Nothing)
            ' The menu items are named here because SetResourceContext, called next, is given the
            ' context menu after these names are set.
            ctmSelect.Name = "ctmSelect"
            ctmUnselect.Name = "ctmUnselect"
            ctmSearch.Name = "ctmSearch"
            ctmConfirmDevice.Name = "ctmConfirmDevice"
            CResourceUtility.SetResourceContext(Me, ctmDataList)

            m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
            m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
            myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton

            m_HelpNamespace = CType(Me.ParentForm, IWizardMain).HelpName
            ' A fixed help topic for this page, passed to the device-list dialog together with the
            ' wizard's help namespace.
            m_HelpKeyword = "/data/PSDA_MultiEditAbbr.html#MultiAbbr5"

            ' The Back button is disabled while this page is shown.
            CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False
            m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice

            Dim addressList As New Collections.Specialized.StringCollection
            ' 一覧リスト作成（画面表示用)
            Dim selectedDevice As CDevice
            For Each selectedDevice In m_DeviceList
                addressList.Add(selectedDevice.HostAddress)
            Next selectedDevice

            ' Must come after m_MaintenanceDevice is assigned, because every row is built from its
            ' collections.
            showUserList()

        End Sub

#End Region

    End Class
End Namespace
