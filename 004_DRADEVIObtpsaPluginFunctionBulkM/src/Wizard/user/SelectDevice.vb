' Wizard page that lists the managed devices passing an access check and lets the user mark which
' ones the bulk job will act on, asking for admin and API credentials as devices are marked.
' LoadData takes the device collection, the Next button and the list settings from the parent
' wizard form, then builds the list view and fills it. From then on the devices' IsSelected1 flags
' hold the state, and each row only shows a mark derived from them. The select, unselect and
' change-password handlers map highlighted rows back to devices by the pair of network-type column
' text and HostAddress tag, change those devices, then call updateSelectedLabel to redraw the
' marks, the count label and the Next button. updateButtonEnable runs after each change and after
' each mouse or key release in the list, and the context menu and double-click reuse the buttons.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Library

Namespace Wizard.user
''' <summary>
''' Implements IWizardPanel so the wizard form can call LoadData when the page is shown; the page
''' reads everything it needs from its ParentForm cast to IWizardMain, so it must be hosted in a
''' form implementing that interface before LoadData runs.
''' </summary>
Public Class SelectDevice
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region " Member "
    '筐体数表示各言語
    Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Current")

    ''' <summary>
    ''' Device list owned by the wizard form and assigned in LoadData; the handlers change its
    ''' devices in place (IsSelected1, admin and API credentials), and every handler walks it in
    ''' collection order, which is also the order in which password dialogs appear.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    ''' <summary>
    ''' The wizard form's Next button; this page enables it whenever at least one listed device is
    ''' selected and disables it at zero, both when the list is filled and in updateSelectedLabel.
    ''' </summary>
    Private myNextButton As Button    'Wizard の 「次へ」ボタン

    ''' <summary> 
    ''' 変更可能なデバイス一覧に関する情報を表します。 
    ''' </summary> 
    Private m_DeviceListSetting As CAppGuiSetting

    ''' <summary>
    ''' ヘルプ関連のデータ
    ''' </summary>
    Private m_HelpNamespace As String
    ''' <summary>
    ''' Copied from the wizard form in LoadData alongside m_HelpNamespace; the namespace is handed
    ''' to each admin-password dialog opened by the change-password handler.
    ''' </summary>
    Private m_HelpKeyword As String

    ''' <summary>
    ''' ソート対象列を取得または設定します。
    ''' </summary>
    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' リストビューの管理に使用するオブジェクト
    ''' </summary>
    Private m_ListViewControl As CListViewControl

    ''' <summary>
    ''' 選択選択時のラベル表示HASH
    ''' </summary>
    Private selectedLabelHash As New Hashtable()

#End Region

#Region " コンストラクタ"
    ''' <summary>
    ''' Builds the controls and fonts only; no device data is read until LoadData, which needs
    ''' ParentForm.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        'フォント設定
        CUtil.InitFont(Controls)

    End Sub
#End Region

#Region " イベントハンドラ "

    ''' <summary>
    ''' Remembers the clicked column and lets m_ListViewControl reorder the rows. Selection marks
    ''' live in the device objects, so sorting does not lose them.
    ''' </summary>
    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        ' Builds the column layout from m_DeviceListSetting under the "Select" key and returns the
        ' helper that sorting and the column definitions come from;
        ' showDeviceManagementInfoCollection returns early when that helper has no column
        ' definitions.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Select")
        ' Removing before adding keeps exactly one ColumnClick handler even when LoadData runs
        ' more than once, because removing a handler that is not attached does nothing; without
        ' this, each load would add one more sort call per click.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' Only the stored sort column and the row order change here; every handler finds devices
    ''' through each row's network-type text and HostAddress tag rather than its index, so the new
    ''' order changes only which row comes first.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' 選択された列をソート対象列に設定
        Me.m_SortColumn = e.Column

        ' ソート
        Me.m_ListViewControl.SortColumn(Me.m_SortColumn)
    End Sub

    ''' <summary>
    ''' デバイスリストの表示を行います。
    ''' </summary>
    ''' <remarks>デバイスコレクションのデータをデバイスビューに表示します。</remarks>
    Private Sub showDeviceManagementInfoCollection()
        '[category]MFP一覧「操作可否」
        Dim itemList As New ArrayList
        ' Rebuilds the list from scratch. Rows are built in collection order for devices passing
        ' the access and ShowOnList test, and each row's text is its selection mark. The method
        ' then sets the counts, Next, the first-row highlight and the button states. It must run
        ' after initListView, since it reads the column definitions from m_ListViewControl.
        Dim clvdcDisplay As CListViewColumnDefineCollection
        ' deviceCount counts listed rows only, and selectCount counts those of them whose device
        ' is already selected.
        Dim deviceCount As Integer = 0
        Dim selectCount As Integer = 0
        Dim item As ListViewItem

        ' Without column definitions nothing is cleared or filled, and the Next button keeps
        ' whatever state it had.
        If (Me.m_ListViewControl.ListViewColumnDefineCollection Is Nothing) Then
            Return
        End If

        '項目の定義を取得
        clvdcDisplay = Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        ' 選択状態の表示を切り替える
        selectedLabelHash(True) = Resource.CResourceUtility.getResource("Status_Select")
        ' Booleans are the keys, so each row's mark is looked up directly with a device's
        ' IsSelected1, and unselected rows show empty text; updateSelectedLabel reads the same two
        ' entries.
        selectedLabelHash(False) = ""

        'デバイス名リストの作成
        If Me.m_DeviceManagementInfoCollection Is Nothing Then
            ' A missing collection leaves the previous rows in place, since the Clear below is not
            ' reached.
            Return
        End If
        'ListViewを空にする。
        Me.ltvDeviceList.Items.Clear()
        Dim index As Integer
        Dim iDevice As CDeviceManagementInfo

        '筐体数表示項目の初期化
        Me.lblListCount.Text = Resource.CResourceUtility.getResource("Count_Current")

        For Each iDevice In m_DeviceManagementInfoCollection

            '[category]MFP一覧「操作可否」
            'アクセス可否チェック
            Dim bDeviceAccess As Integer
            '前回はローカルファイル管理の対象ではない機器のみ、かつ
            '今回は全機器かつ操作可能の場合にアクセス可能と設定
            If Not iDevice.IsLocalFileManagement AndAlso
                iDevice.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AccessCheck) IsNot Nothing AndAlso
                iDevice.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AccessCheck).CanOperate Then
                ' A device not under local file management whose AccessCheck entry exists with
                ' CanOperate set gets 1; a locally managed device, or one without that entry, gets
                ' 0 and is never listed. AndAlso stops before the second lookup when the entry is
                ' missing.
                bDeviceAccess = 1
            Else
                bDeviceAccess = 0
            End If

            '一覧上での表示判定
            If CBool(bDeviceAccess And iDevice.ShowOnList) Then

                ' The row is built only when the bitwise And of bDeviceAccess (1 or 0) and
                ' ShowOnList is nonzero: 0 And anything is 0, and 1 And a Boolean True (-1) is 1.
                item = New ListViewItem()
                ' HostAddress in the Tag, together with the network-type column, is the key every
                ' handler uses to find a row's device again; two devices with the same address but
                ' different network types stay apart.
                item.Tag = iDevice.HostAddress
                ' The row's own text is SubItems(0), so the first column added below becomes
                ' SubItems(1).
                item.Text = Convert.ToString(selectedLabelHash(iDevice.IsSelected1))

                ' Subitems follow the display definition order, and a column name not matched
                ' below adds no subitem, moving later columns one place left. The handlers read
                ' the network type from SubItems(3), so TypeOfNetwork must come out as the third
                ' added column for rows to match their devices.
                For index = 0 To clvdcDisplay.Count - 1
                    Select Case clvdcDisplay(index).ColumnName

                        Case "GroupName"
                            item.SubItems.Add(iDevice.GroupName)

                        Case "RegisterName"
                            item.SubItems.Add(iDevice.RegisterName)

                        Case "TypeOfNetwork"
                            item.SubItems.Add(iDevice.TypeOfNetwork)

                        Case "SysName"
                            item.SubItems.Add(iDevice.SysName)

                        Case "HostAddress"
                            item.SubItems.Add(iDevice.HostAddress)

                        Case "ModelName"
                            item.SubItems.Add(iDevice.ModelName)

                    End Select
                Next

                ' 選択されているデバイスをカウント
                If iDevice.IsSelected1 Then
                    ' Only listed devices are counted, so a selected device hidden by the access
                    ' test adds nothing to the label or to the Next button state.
                    selectCount += 1
                End If

                deviceCount += 1
                itemList.Add(item)

            End If
        Next

        ' Sized from the list count: with no listed devices this is Dim items(-1), an empty array,
        ' and AddRange then adds nothing.
        Dim items(itemList.Count - 1) As ListViewItem

        For index = 0 To itemList.Count - 1
            items(index) = itemList(index)
        Next

        Me.ltvDeviceList.Items.AddRange(items)

        'ラベル変更
        lblListCount.Text = String.Format(Me.listCountLable, selectCount, deviceCount)

        '選択台数表示ラベルの変更
        If selectCount > 0 Then
            ' The label is formatted with the selected count, then the listed count (for five rows
            ' of which two are marked, 2 and 5), and Next needs at least one of them selected.
            Me.myNextButton.Enabled = True
        Else
            Me.myNextButton.Enabled = False
        End If

        'デバイスが登録されているときは先頭行を選択状態とする
        If deviceCount > 0 Then
            ' Highlighting the first row gives the select and unselect buttons a target straight
            ' away, and updateButtonEnable below reads this highlight; with zero rows Items(0)
            ' would throw, so the count is checked first.
            Me.ltvDeviceList.Items(0).Selected = True
            Me.ltvDeviceList.Items(0).Focused = True
        End If
        '一覧にフォーカスをセットする
        Me.ltvDeviceList.Focus()

        '一覧での選択状態に依存するボタン
        updateButtonEnable()

    End Sub

    ''' <summary>
    ''' 選択ボタンのクリックイベントハンドラ
    ''' </summary>
    ''' <param name="sender">イベント元</param>
    ''' <param name="e">引数</param>
    ''' <remarks>機器リストの内，選択された項目をセレクト状態とする</remarks>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        ' Marks the highlighted rows' devices as selected. A device with no saved admin password
        ' asks for credentials unless an earlier dialog's apply-to-others choice supplies them.
        Dim changePasswd As Boolean
        Dim changePasswdValue As Boolean
        ' Highlighted rows are split by network-type text into three host-address lists, so a
        ' device matches only when both its TypeOfNetwork and its HostAddress agree with a row;
        ' rows with other text are ignored.
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        '選択されている項目をリストアップする
        '選択項目のタグを元にm_DeviceManagementInfoCollectionの操作対象を判断する
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.SelectedItems
            If item.SubItems(3).Text.Equals("NW1") Then
                selectNW1Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                selectNW2Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("-") Then
                selectNWIndex.Add(Convert.ToString(item.Tag))
            End If
        Next

        'パスワードリセットフラグ
        changePasswd = False
        changePasswdValue = False

        ' nw2Offset counts how many dialogs this click could still open; the first loop sets it,
        ' and each dialog subtracts one before it opens.
        Dim nw2Offset As Integer = 0
        ' These hold the values carried to later devices; they are read only after changePasswd
        ' becomes True.
        Dim passwd As String = ""
        Dim openApiUserName As String = ""
        Dim openApiPassword As String = ""

        '選択項目の操作対象が選択されているか否か

        'パスワードリセットジャッジなし（一番最初の対象）
        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            ' Counts highlighted devices that are not yet selected and have no saved password, the
            ' same set that can reach a dialog in the next loop; three such devices give 3, and
            ' the dialogs then see 2, 1 and 0 in turn.
            If device.IsSelected1 = False AndAlso device.AdminInfo.SavePassword = False Then
                If device.TypeOfNetwork.Equals("NW1") Then
                    If selectNW1Index.Contains(device.HostAddress) Then
                        nw2Offset = nw2Offset + 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("NW2") Then
                    If selectNW2Index.Contains(device.HostAddress) Then
                        nw2Offset = nw2Offset + 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("-") Then
                    If selectNWIndex.Contains(device.HostAddress) Then
                        nw2Offset = nw2Offset + 1
                    End If
                End If
            End If
        Next

        ' Runs in collection order, so the dialogs appear in that order and not in the list's
        ' sorted order.
        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection

            '選択されている場合は対象としない
            If device.IsSelected1 = False Then
                If device.TypeOfNetwork.Equals("NW1") Then
                    If selectNW1Index.Contains(device.HostAddress) Then
                        ' A device with a saved password never opens a dialog here, even before
                        ' apply-to-others is chosen, and is still selected below.
                        If changePasswd = False AndAlso device.AdminInfo.SavePassword = False Then
                            nw2Offset = nw2Offset - 1

                            '再入力する
                            Using AdminPasswordDialog As New FAdminPassword
                                AdminPasswordDialog.TargetDeviceManagementInfo = device
                                ' Apply-to-others is offered only while more dialogs remain: with
                                ' three devices the first and second dialogs offer it, and the
                                ' third, with nw2Offset at 0, does not.
                                If nw2Offset > 0 Then
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = True
                                Else
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = False
                                End If
                                ' Cancel leaves the For Each before IsSelected1 is set, so the
                                ' cancelled device and all later ones stay unselected, while
                                ' devices marked earlier in this click stay marked;
                                ' updateSelectedLabel still runs afterwards.
                                If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                    Exit For
                                Else
                                    ' The dialog's TargetDeviceManagementInfo was set to this same
                                    ' device, and the four values are read back from it after the
                                    ' dialog closes without Cancel.
                                    device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                    device.AdminInfo.SavePassword = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.SavePassword
                                    device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                    device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                    ' Once true, no further dialog is shown and every later matching
                                    ' device without a saved password receives this entry.
                                    changePasswd = AdminPasswordDialog.ApplyOther

                                    If changePasswd = True Then
                                        ' The admin password, SavePassword and the API user name and
                                        ' password are carried to the other devices here.
                                        changePasswdValue = device.AdminInfo.SavePassword
                                        passwd = device.AdminInfo.Password
                                        openApiUserName = device.OpenApiInfo.OpenApiUserName
                                        openApiPassword = device.OpenApiInfo.OpenApiPassword
                                    End If
                                End If
                            End Using
                        Else
                            ' Once apply-to-others was chosen, a device without a saved password
                            ' takes the entry; one with a saved password keeps its own.
                            If changePasswd = True AndAlso device.AdminInfo.SavePassword = False Then
                                device.AdminInfo.SavePassword = changePasswdValue
                                device.AdminInfo.Password = passwd
                                device.OpenApiInfo.OpenApiUserName = openApiUserName
                                device.OpenApiInfo.OpenApiPassword = openApiPassword
                            End If
                        End If
                        ' Reached for each matching unselected device, prompted or not, unless
                        ' Cancel left the loop first.
                        device.IsSelected1 = True

                    End If
                ElseIf device.TypeOfNetwork.Equals("NW2") Then
                    If selectNW2Index.Contains(device.HostAddress) Then
                        ' Same steps as the NW1 branch, for devices whose network type is NW2.
                        ' changePasswd, nw2Offset and the carried values are shared across all
                        ' three branches, so one apply-to-others choice covers devices of every
                        ' network type.
                        If changePasswd = False AndAlso device.AdminInfo.SavePassword = False Then
                            nw2Offset = nw2Offset - 1

                            '再入力する
                            Using AdminPasswordDialog As New FAdminPassword
                                AdminPasswordDialog.TargetDeviceManagementInfo = device
                                If nw2Offset > 0 Then
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = True
                                Else
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = False
                                End If
                                If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                    Exit For
                                Else
                                    device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                    device.AdminInfo.SavePassword = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.SavePassword
                                    device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                    device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                    changePasswd = AdminPasswordDialog.ApplyOther

                                    If changePasswd = True Then
                                        changePasswdValue = device.AdminInfo.SavePassword
                                        passwd = device.AdminInfo.Password
                                        openApiUserName = device.OpenApiInfo.OpenApiUserName
                                        openApiPassword = device.OpenApiInfo.OpenApiPassword
                                    End If
                                End If
                            End Using
                        Else
                            If changePasswd = True AndAlso device.AdminInfo.SavePassword = False Then
                                device.AdminInfo.SavePassword = changePasswdValue
                                device.AdminInfo.Password = passwd
                                device.OpenApiInfo.OpenApiUserName = openApiUserName
                                device.OpenApiInfo.OpenApiPassword = openApiPassword
                            End If
                        End If
                        device.IsSelected1 = True

                    End If
                ElseIf device.TypeOfNetwork.Equals("-") Then
                    If selectNWIndex.Contains(device.HostAddress) Then
                        ' Same steps again, for devices whose network type is "-".
                        If changePasswd = False AndAlso device.AdminInfo.SavePassword = False Then
                            nw2Offset = nw2Offset - 1

                            '再入力する
                            Using AdminPasswordDialog As New FAdminPassword
                                AdminPasswordDialog.TargetDeviceManagementInfo = device
                                If nw2Offset > 0 Then
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = True
                                Else
                                    AdminPasswordDialog.EnalbeApplyOtherMfp = False
                                End If
                                If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                    Exit For
                                Else
                                    device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                    device.AdminInfo.SavePassword = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.SavePassword
                                    device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                    device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                    changePasswd = AdminPasswordDialog.ApplyOther

                                    If changePasswd = True Then
                                        changePasswdValue = device.AdminInfo.SavePassword
                                        passwd = device.AdminInfo.Password
                                        openApiUserName = device.OpenApiInfo.OpenApiUserName
                                        openApiPassword = device.OpenApiInfo.OpenApiPassword
                                    End If
                                End If
                            End Using
                        Else
                            If changePasswd = True AndAlso device.AdminInfo.SavePassword = False Then
                                device.AdminInfo.SavePassword = changePasswdValue
                                device.AdminInfo.Password = passwd
                                device.OpenApiInfo.OpenApiUserName = openApiUserName
                                device.OpenApiInfo.OpenApiPassword = openApiPassword
                            End If
                        End If
                        device.IsSelected1 = True

                    End If
                End If
            End If
        Next

        '選択項目をEnableに反映する
        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' 解除ボタンのクリックイベントハンドラ
    ''' </summary>
    ''' <param name="sender">イベント元</param>
    ''' <param name="e">引数</param>
    ''' <remarks>機器リストの内，選択された項目を解除状態とする</remarks>
    Private Sub btnUnselect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click

        '選択されている項目をリストアップする
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        ' Clears IsSelected1 on each device matched by a highlighted row, using the same
        ' network-type and HostAddress keys. Credentials stay as they are and no dialog is shown,
        ' and devices already unselected are simply set False again.
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        '選択項目のタグを元にm_DeviceManagementInfoCollectionの操作対象を判断する
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.SelectedItems
            If item.SubItems(3).Text.Equals("NW1") Then
                selectNW1Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                selectNW2Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("-") Then
                selectNWIndex.Add(Convert.ToString(item.Tag))
            End If
        Next
        '選択項目の操作対象が選択されておらず
        '操作対象が機器の場合

        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            ''選択されている場合は対象とする
            If device.TypeOfNetwork.Equals("NW1") Then
                If selectNW1Index.Contains(device.HostAddress) Then
                    device.IsSelected1 = False
                End If
            ElseIf device.TypeOfNetwork.Equals("NW2") Then
                If selectNW2Index.Contains(device.HostAddress) Then
                    device.IsSelected1 = False
                End If
            ElseIf device.TypeOfNetwork.Equals("-") Then
                If selectNWIndex.Contains(device.HostAddress) Then
                    device.IsSelected1 = False
                End If
            End If
        Next

        '選択項目をEnableに反映する
        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' 選択項目Enableの切り替え
    ''' </summary>
    ''' <remarks>機器リストと選択状態による選択項目の有効無効化を行う</remarks>
    Private Sub updateSelectedLabel()

        '選択されている項目をリストアップする
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        ' Redraws every row's mark from the devices' IsSelected1 flags, then recounts selected and
        ' listed rows for the label and the Next button. It first collects the host addresses of
        ' selected devices per network type, then checks each row against the list for its own
        ' network-type text.
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        ' totalCount counts rows in the list, not devices in the collection, so devices that are
        ' not listed never enter the label.
        Dim selectCount As Integer = 0

        '機器リストに存在する項目かどうか
        '一覧上に表示されている項目であればselectedに変換

        '筐体総数
        Dim totalCount As Integer = 0

        'ユーザーの選択とタグを比較
        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If device.IsSelected1 = True Then
                If device.TypeOfNetwork.Equals("NW1") Then
                    selectNW1Index.Add(device.HostAddress)
                ElseIf device.TypeOfNetwork.Equals("NW2") Then
                    selectNW2Index.Add(device.HostAddress)
                ElseIf device.TypeOfNetwork.Equals("-") Then
                    selectNWIndex.Add(device.HostAddress)
                End If
            End If
        Next

        ' Five rows, two of whose keys are in the selected lists, give selectCount 2 and
        ' totalCount 5.
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.Items
            'デバイス数加算
            totalCount += 1
            If item.SubItems(3).Text.Equals("NW1") Then
                If selectNW1Index.Contains(Convert.ToString(item.Tag)) Then
                    item.Text = Convert.ToString(selectedLabelHash(True))
                    selectCount += 1
                Else
                    item.Text = Convert.ToString(selectedLabelHash(False))
                End If
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                If selectNW2Index.Contains(Convert.ToString(item.Tag)) Then
                    item.Text = Convert.ToString(selectedLabelHash(True))
                    selectCount += 1
                Else
                    item.Text = Convert.ToString(selectedLabelHash(False))
                End If
            ElseIf item.SubItems(3).Text.Equals("-") Then
                If selectNWIndex.Contains(Convert.ToString(item.Tag)) Then
                    item.Text = Convert.ToString(selectedLabelHash(True))
                    selectCount += 1
                Else
                    item.Text = Convert.ToString(selectedLabelHash(False))
                End If
            Else
                ' A row whose network-type text is none of the three values always shows the
                ' unselected mark and is not counted as selected.
                item.Text = Convert.ToString(selectedLabelHash(False))
            End If
        Next

        '選択台数表示ラベルの変更
        lblListCount.Text = String.Format(Me.listCountLable, selectCount, totalCount)

        '選択台数が0台の場合は次へボタンを使用不可にする
        If selectCount > 0 Then
            Me.myNextButton.Enabled = True
        Else
            Me.myNextButton.Enabled = False
        End If

        ' The button states depend on the marks just rewritten, so they are recomputed after them.
        updateButtonEnable()

    End Sub

#End Region

#Region "パブリックメソッド"
    ''' <summary>
    ''' コントロール上の文字列を画面事にリソースファイルから呼び出した文字列にセットする
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData


        '初期表示時にボタンを使用可能にする
        Me.btnSelect_Acs.Enabled = True
        ' The buttons start enabled; once the list is filled, updateButtonEnable sets select and
        ' unselect from the highlighted rows, while change-password stays enabled.
        Me.btnUnselect_Acs.Enabled = True
        Me.btnChangePassword_AcsD.Enabled = True

        ' Loads the page's strings and tooltips from the resource file.
        Resource.CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)

        '固定となるメニュー名称[87]にNameを付ける
        Me.ctmChangePassword.Name = "ctmChangePassword"
        Me.ctmSelect.Name = "ctmSelect"
        Me.ctmUnselect.Name = "ctmUnselect"
        DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.SetResourceContext(Me, Me.ctmDeviceList)

        'メンバ変数として保持
        m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        ' ParentForm must implement IWizardMain or CType throws InvalidCastException. The Next
        ' button must be stored before the list is shown, because filling the list enables or
        ' disables it.
        myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting
        ''ヘルプ関連メンバ変数を保持
        m_HelpNamespace = CType(Me.ParentForm, IWizardMain).HelpName
        m_HelpKeyword = CType(Me.ParentForm, IWizardMain).HelpKeyword

        '戻る/次へボタン関連
        CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        ' initListView must come first, since the fill step reads the column definitions from the
        ' m_ListViewControl it creates.
        Me.initListView()
        Me.showDeviceManagementInfoCollection()
    End Sub

    ''' <summary>
    ''' キーが離されたイベント
    ''' </summary>
    ''' <param name="sender">イベント送信元</param>
    ''' <param name="e">キーイベントの情報</param>
    ''' <remarks></remarks>
    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        '選択状態によるボタンの状態を更新する
        updateButtonEnable()
    End Sub
    ''' <summary>
    ''' 装置一覧を押されたマウスボタンを上げます。
    ''' </summary>
    ''' <param name="sender">イベント元</param>
    ''' <param name="e">マウスイベントの情報</param>
    ''' <remarks></remarks>
    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        '選択状態による表示を更新する
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' 一覧での選択項目による表示の更新
    ''' </summary>
    ''' <remarks>
    ''' 一覧での選択項目がない場合はいずれのボタンも選択できなくする
    ''' どちらのリスト上の選択状態によりボタンのEnable/Disableを制御する
    ''' (選択ボタンの押下対象：選択対象リストに含まれる選択されていない項目)
    ''' (選択解除ボタンの押下対象：選択対象リストに含まれる選択されている項目)
    ''' </remarks>
    Private Sub updateButtonEnable()
        '一覧での選択数
        Dim listViewSelectCount As Integer = Me.ltvDeviceList.SelectedIndices.Count

        '選択ボタンの押下対象：選択対象リストに含まれる非選択項目
        Dim enableSelect As Boolean = True
        '選択解除ボタンの押下対象：選択対象リストに含まれる選択項目
        Dim enableUnselect As Boolean = True

        ' The buttons are written only in Finally, so every exit path sets them. The early Return
        ' with nothing highlighted leaves both False, and if a count throws, the Catch ends the
        ' block and the flags keep whatever they held.
        Try
            '一覧上で選択される項目がない場合はボタンを
            '選択ボタンの押下対象：無し
            '選択解除ボタンの押下対象：無し
            If listViewSelectCount = 0 Then
                enableSelect = False
                enableUnselect = False
                Return
            End If

            '選択対象リストに含まれる選択項目数
            Dim countSelected As Integer = getCurrentSelectedCount()
            ' Unselect needs at least one highlighted row whose device is already selected, and
            ' select needs one whose device is not. Highlight one selected and one unselected
            ' device and both buttons are enabled; highlight only selected ones and only unselect
            ' is.
            If countSelected = 0 Then
                '選択解除ボタンの押下対象：無し
                enableUnselect = False
            End If

            '選択対象リストに含まれる非選択項目数
            Dim countNotSelected As Integer = getCurrentUnselectedCount()
            If countNotSelected = 0 Then
                '選択ボタンの押下対象：無し
                enableSelect = False
            End If
        Catch ex As Exception
        Finally
            '選択ボタンが押された場合に選択できる対象のカウントをチェック
            btnSelect_Acs.Enabled = enableSelect
            '選択解除ボタンが押された場合に選択解除できる対象のカウントをチェック
            btnUnselect_Acs.Enabled = enableUnselect
        End Try
    End Sub

    ''' <summary>
    ''' 現在選択されている項目のうち、既に選択状態の項目のカウント
    ''' </summary>
    ''' <returns>カウント数</returns>
    ''' <remarks>ぱ０が返ったときは非選択の項目のみが選択されていることになる</remarks>
    Private Function getCurrentSelectedCount() As Integer
        ' Counts highlighted rows whose devices are already selected, matching by network-type
        ' text and HostAddress tag; updateButtonEnable and the double-click handler use the
        ' result.
        getCurrentSelectedCount = 0
        '選択されている項目をリストアップする
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        '外部装置での表示も考慮して選択されている項目がある場合
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.SelectedItems
            If item.SubItems(3).Text.Equals("NW1") Then
                selectNW1Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                selectNW2Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("-") Then
                selectNWIndex.Add(Convert.ToString(item.Tag))
            End If
        Next

        '選択項目の操作対象が選択されておらず
        '操作対象が機器の場合
        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            ' Several devices sharing one network type and host address would each be counted for
            ' a single highlighted row.
            If device.IsSelected1 = True Then
                If device.TypeOfNetwork.Equals("NW1") Then
                    If selectNW1Index.Contains(device.HostAddress) Then
                        getCurrentSelectedCount += 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("NW2") Then
                    If selectNW2Index.Contains(device.HostAddress) Then
                        getCurrentSelectedCount += 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("-") Then
                    If selectNWIndex.Contains(device.HostAddress) Then
                        getCurrentSelectedCount += 1
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' 現在選択されている項目のうち、まだ選択状態になっていない項目のカウント
    ''' </summary>
    ''' <returns>カウント数</returns>
    ''' <remarks>ぱ０が返ったときは選択されるべき項目がすでに選択されいることを表す</remarks>
    Private Function getCurrentUnselectedCount() As Integer
        ''戻り値初期化
        getCurrentUnselectedCount = 0

        '選択されている項目をリストアップする
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        ' Mirror of getCurrentSelectedCount that counts highlighted rows whose devices are not yet
        ' selected; zero means select would change nothing.
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        '外部装置での表示も考慮して選択されている項目がある場合
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.SelectedItems
            If item.SubItems(3).Text.Equals("NW1") Then
                selectNW1Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                selectNW2Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("-") Then
                selectNWIndex.Add(Convert.ToString(item.Tag))
            End If
        Next

        '選択項目の操作対象が選択されており
        '操作対象が機器の場合
        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If device.IsSelected1 = False Then
                If device.TypeOfNetwork.Equals("NW1") Then
                    If selectNW1Index.Contains(device.HostAddress) Then
                        getCurrentUnselectedCount += 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("NW2") Then
                    If selectNW2Index.Contains(device.HostAddress) Then
                        getCurrentUnselectedCount += 1
                    End If
                ElseIf device.TypeOfNetwork.Equals("-") Then
                    If selectNWIndex.Contains(device.HostAddress) Then
                        getCurrentUnselectedCount += 1
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' ダブルクリックイベントハンドラ
    ''' </summary>
    ''' <param name="sender">イベント元</param>
    ''' <param name="e">引数</param>
    ''' <remarks>選択されている場合は解除ボタン，未選択の場合は，選択ボタンのクリック動作と同様</remarks>
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick

        '選択済みの対象が存在する場合は選択解除、未選択の対象が存在する場合は選択
        If 0 < getCurrentSelectedCount() Then
            ' Unselect wins whenever any highlighted device is selected: with one selected and one
            ' unselected device highlighted, a double-click unselects, and a second double-click
            ' then selects both.
            btnUnselect_Acs.PerformClick()
        ElseIf 0 < getCurrentUnselectedCount() Then
            btnSelect_Acs.PerformClick()
        End If
    End Sub
#End Region

#Region " 定数定義 "
    ''' <summary>
    ''' Declared because IWizardPanel requires it.
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' パスワード変更ボタンイベントハンドラー
    ''' </summary>
    ''' <param name="sender">イベント元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword_AcsD.Click
        '選択されている項目をリストアップする
        Dim selectNW1Index As New System.Collections.Specialized.StringCollection()
        ' Asks for credentials for every device matched by a highlighted row, selected or not and
        ' with or without a saved password, until apply-to-others is chosen; each later match then
        ' takes the same admin password and API values. SavePassword and IsSelected1 are left
        ' unchanged.
        Dim selectNW2Index As New System.Collections.Specialized.StringCollection()
        Dim selectNWIndex As New System.Collections.Specialized.StringCollection()

        '選択項目のタグを元にm_DeviceManagementInfoCollectionの操作対象を判断する
        For Each item As System.Windows.Forms.ListViewItem In Me.ltvDeviceList.SelectedItems
            If item.SubItems(3).Text.Equals("NW1") Then
                selectNW1Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("NW2") Then
                selectNW2Index.Add(Convert.ToString(item.Tag))
            ElseIf item.SubItems(3).Text.Equals("-") Then
                selectNWIndex.Add(Convert.ToString(item.Tag))
            End If
        Next

        'パスワードリセットジャッジなし
        Dim changePasswd As Boolean = False
        Dim changePasswdValue As Boolean = False
        ' Starts at the number of highlighted rows, one per possible dialog; each dialog subtracts
        ' one first, so apply-to-others is offered on all but the last, and three rows give 2, 1
        ' and 0.
        Dim nw2Offset As Integer = Me.ltvDeviceList.SelectedItems.Count
        ' Used only as a holder for the three values copied to later devices once apply-to-others
        ' is chosen.
        Dim passwd As New CDeviceManagementInfo()

        For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            '選択されている場合は対象とする
            If device.TypeOfNetwork.Equals("NW1") Then
                If selectNW1Index.Contains(device.HostAddress) Then
                    If changePasswd = False Then
                        nw2Offset = nw2Offset - 1
                        '再入力する
                        Using AdminPasswordDialog As New FAdminPassword
                            'ヘルプへの処理
                            AdminPasswordDialog.HelpProvider1.HelpNamespace = m_HelpNamespace
                            ' Each dialog gets the wizard's help namespace, then this device as
                            ' its target.
                            AdminPasswordDialog.TargetDeviceManagementInfo = device
                            If nw2Offset > 0 Then
                                AdminPasswordDialog.EnalbeApplyOtherMfp = True
                            Else
                                AdminPasswordDialog.EnalbeApplyOtherMfp = False
                            End If
                            If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                ' Cancel stops the loop: devices already prompted keep their new
                                ' values, later ones keep their old ones, and the list is still
                                ' refreshed.
                                Exit For
                            Else
                                device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                                changePasswd = AdminPasswordDialog.ApplyOther
                                If changePasswd = True Then
                                    passwd.AdminInfo.Password = device.AdminInfo.Password
                                    passwd.OpenApiInfo.OpenApiUserName = device.OpenApiInfo.OpenApiUserName
                                    passwd.OpenApiInfo.OpenApiPassword = device.OpenApiInfo.OpenApiPassword
                                End If
                            End If
                        End Using
                    Else
                        '全てを変更った
                        If changePasswd = True Then
                            ' This branch runs only when changePasswd is True, so the inner check
                            ' repeats that condition.
                            device.AdminInfo.Password = passwd.AdminInfo.Password
                            device.OpenApiInfo.OpenApiUserName = passwd.OpenApiInfo.OpenApiUserName
                            device.OpenApiInfo.OpenApiPassword = passwd.OpenApiInfo.OpenApiPassword
                        End If
                    End If
                End If
            ElseIf device.TypeOfNetwork.Equals("NW2") Then
                ' Same steps as for NW1; changePasswd, nw2Offset and the holder are shared, so one
                ' choice covers all three network types.
                If selectNW2Index.Contains(device.HostAddress) Then
                    If changePasswd = False Then
                        nw2Offset = nw2Offset - 1
                        '再入力する
                        Using AdminPasswordDialog As New FAdminPassword
                            'ヘルプへの処理
                            AdminPasswordDialog.HelpProvider1.HelpNamespace = m_HelpNamespace
                            AdminPasswordDialog.TargetDeviceManagementInfo = device
                            If nw2Offset > 0 Then
                                AdminPasswordDialog.EnalbeApplyOtherMfp = True
                            Else
                                AdminPasswordDialog.EnalbeApplyOtherMfp = False
                            End If
                            If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                Exit For
                            Else
                                device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                                changePasswd = AdminPasswordDialog.ApplyOther
                                If changePasswd = True Then
                                    passwd.AdminInfo.Password = device.AdminInfo.Password
                                    passwd.OpenApiInfo.OpenApiUserName = device.OpenApiInfo.OpenApiUserName
                                    passwd.OpenApiInfo.OpenApiPassword = device.OpenApiInfo.OpenApiPassword
                                End If
                            End If
                        End Using
                    Else
                        '全てを変更った
                        If changePasswd = True Then
                            device.AdminInfo.Password = passwd.AdminInfo.Password
                            device.OpenApiInfo.OpenApiUserName = passwd.OpenApiInfo.OpenApiUserName
                            device.OpenApiInfo.OpenApiPassword = passwd.OpenApiInfo.OpenApiPassword
                        End If
                    End If
                End If
            ElseIf device.TypeOfNetwork.Equals("-") Then
                '選択されている場合は対象とする
                If selectNWIndex.Contains(device.HostAddress) Then
                    ' Same steps again, for devices whose network type is "-".
                    If changePasswd = False Then
                        nw2Offset = nw2Offset - 1
                        '再入力する
                        Using AdminPasswordDialog As New FAdminPassword
                            'ヘルプへの処理
                            AdminPasswordDialog.HelpProvider1.HelpNamespace = m_HelpNamespace
                            AdminPasswordDialog.TargetDeviceManagementInfo = device
                            If nw2Offset > 0 Then
                                AdminPasswordDialog.EnalbeApplyOtherMfp = True
                            Else
                                AdminPasswordDialog.EnalbeApplyOtherMfp = False
                            End If
                            If (AdminPasswordDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                                Exit For
                            Else
                                device.AdminInfo.Password = AdminPasswordDialog.TargetDeviceManagementInfo.AdminInfo.Password
                                device.OpenApiInfo.OpenApiUserName = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                device.OpenApiInfo.OpenApiPassword = AdminPasswordDialog.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                                changePasswd = AdminPasswordDialog.ApplyOther
                                If changePasswd = True Then
                                    passwd.AdminInfo.Password = device.AdminInfo.Password
                                    passwd.OpenApiInfo.OpenApiUserName = device.OpenApiInfo.OpenApiUserName
                                    passwd.OpenApiInfo.OpenApiPassword = device.OpenApiInfo.OpenApiPassword
                                End If
                            End If
                        End Using
                    Else
                        '全てを変更った
                        If changePasswd = True Then
                            device.AdminInfo.Password = passwd.AdminInfo.Password
                            device.OpenApiInfo.OpenApiUserName = passwd.OpenApiInfo.OpenApiUserName
                            device.OpenApiInfo.OpenApiPassword = passwd.OpenApiInfo.OpenApiPassword
                        End If
                    End If
                End If
            End If
        Next

        '選択項目をEnableに反映する
        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' The context-menu items copy the buttons' enabled states each time the menu opens, so a menu
    ''' choice is available exactly when the matching button is.
    ''' </summary>
    Private Sub ctmDeviceList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDeviceList.Popup
        ctmSelect.Enabled = btnSelect_Acs.Enabled
        ctmUnselect.Enabled = btnUnselect_Acs.Enabled
        ctmChangePassword.Enabled = btnChangePassword_AcsD.Enabled
    End Sub

    ''' <summary>
    ''' Menu items run the buttons' click handlers, so both paths share one implementation.
    ''' </summary>
    Private Sub ctmSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
        btnSelect_Acs.PerformClick()
    End Sub

    Private Sub ctmUnselect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
        btnUnselect_Acs.PerformClick()
    End Sub

    Private Sub ctmChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmChangePassword.Click
        btnChangePassword_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Required by IWizardPanel, like OnChangeDeviceManagementInfo.
    ''' </summary>
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
#End Region

End Class
End Namespace
