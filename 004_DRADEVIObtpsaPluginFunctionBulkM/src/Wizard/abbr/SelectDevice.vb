' Presents the wizard page where the user marks which devices take part, enters the admin and Open
' API credentials for each device, and can move on only when at least one shown device is marked.
' LoadData takes the device collection, Next button, help settings and list settings from the
' parent IWizardMain form, builds the list view and fills it from the collection. Each row is
' matched back to its device by two values: the network-type text in sub-item 3 and the host
' address held in Tag. Every select, unselect, password and count routine rebuilds that match from
' the highlighted rows. The marked state is kept in each device's IsSelected1, and after every
' change updateSelectedLabel redraws the labels, the count and the Next button from it.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.GUI

Namespace Wizard.abbr
Public Class SelectDevice
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' InitFont runs only after InitializeComponent, because the designer creates the controls that
    ''' it walks through.
    ''' </summary>
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        BulkMaintenance.Wizard.common.CUtil.InitFont(Me.Controls)
        ' InitializeComponent() 呼び出しの後で初期化コードを追加します。
    End Sub

#Region "使用する変数の定義"
    ''' <summary>
    ''' Device records that the page edits: IsSelected1 and the admin and Open API credentials are
    ''' written onto these objects. It stays Nothing until LoadData runs, and every list and button
    ''' routine reads it, so those routines depend on LoadData having run first.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection

    ''' <summary>
    ''' The parent wizard's Next button. Both showDeviceManagementInfoCollection and
    ''' updateSelectedLabel enable it only when at least one listed row belongs to a marked device.
    ''' </summary>
    Private myNextButton As System.Windows.Forms.Button
    ''' <summary>
    ''' List settings from the parent form, handed to CDeviceListView.InitListView to build the
    ''' column layout.
    ''' </summary>
    Private m_DeviceListSetting As AppSetting.CAppGuiSetting
    ''' <summary>
    ''' Help namespace from the parent form. Only the change-password action passes it to the
    ''' password dialog; the select action does not.
    ''' </summary>
    Private m_HelpNamespace As String
    Private m_HelpKeyword As String
    ''' <summary>
    ''' Index of the last clicked column header; it stays -1 until a header is clicked.
    ''' </summary>
    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' Wrapper returned by InitListView; it supplies the displayed column definitions and does the
    ''' sorting.
    ''' </summary>
    Private m_ListViewControl As ListViewLibrary.CListViewControl

#End Region

#Region "フォームロード処理"

    ''' <summary>
    ''' Maps True to the localized selected label and False to an empty string for column 0. It is
    ''' filled by showDeviceManagementInfoCollection, so updateSelectedLabel only gets real labels
    ''' after that method has run.
    ''' </summary>
    Private selectedLabelHash As New Hashtable

    ''' <summary>
    ''' デバイスリストビューの設定
    ''' </summary>
    ''' <remarks></remarks>
    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        ' The handler is removed before it is added, so a repeated LoadData leaves exactly one
        ' subscription. Removing a handler that is not attached does nothing.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Select")
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' The chosen column is kept in m_SortColumn, and the sorting itself is left to the list
    ''' wrapper.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        ' ソート列を記録
        m_SortColumn = e.Column

        ' ソート
        m_ListViewControl.SortColumn(m_SortColumn)

    End Sub

    ''' <summary>
    ''' Format string for the count label, read from resources when the control is constructed. It
    ''' receives the selected count as argument 0 and the row count as argument 1.
    ''' </summary>
    Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Device")

    ''' <summary>
    ''' デバイスリストへの反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showDeviceManagementInfoCollection()


        ' Rows are gathered in lvitemArray and added in one AddRange call after the loop.
        ' itemcount and selectedCount count only rows that pass the filters below, not the whole
        ' collection.
        Dim lvitemArray As New ArrayList()
        Dim itemcount As Integer = 0
        Dim selectedCount As Integer = 0

        Dim listViewColumnDefineCollection As ListViewLibrary.CListViewColumnDefineCollection

        ' Only the displayed columns are used, in display order, so each row gets one sub-item per
        ' visible column. Whether sub-item 3 holds the network type, which every other routine
        ' relies on, therefore depends on this column setup.
        listViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        ' Both labels are set before any row is built, because each row's text and every later
        ' updateSelectedLabel call look them up here.
        selectedLabelHash.Item(True) = Resource.CResourceUtility.getResource("Status_Select")
        selectedLabelHash.Item(False) = ""

        '名前欄に設定されるデフォルトテキストをクリアしておく
        Me.ltvDeviceList.Items.Clear()

        Dim oDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        'バックグラウンドの場合、登録されているデバイス情報は、全てアプリのデフォルト設定にて、デバイスリストに保持しているデバイスは、
        'デバイスのデフォルト設定にて、バックグラウンド作成の認証情報から取得したものである。
        'フォアグラウンドの場合、登録されているデバイスはデバイスリストに保持しているデバイスと同じである。
        For Each oDMI In m_DeviceManagementInfoCollection

            '失敗理由etcのBM対象外デバイスが含まれる場合は非表示にする


            Dim canHostAddress As Boolean = (Not oDMI.IsLocalFileManagement _
                 AndAlso (oDMI.LoadConfigList.ItemByFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.HostAddress) IsNot Nothing) AndAlso oDMI.LoadConfigList.ItemByFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.HostAddress).CanOperate)


            ' A device is listed only if all of these hold: it is not managed as a local file, its
            ' LoadConfigList has a HostAddress entry that can operate, and ShowOnList is set.
            ' AndAlso stops at the first false test, so ItemByFunction is not called for
            ' local-file devices.
            If canHostAddress And oDMI.ShowOnList Then

                ' A device for which IsSparrow_1_2_SFP_Device returns true for its SysObjectId is
                ' left off the list even when it passes the checks above. It also counts toward
                ' neither the selected nor the total figure.
                If DRADEVIO.bt.psa.v3.DataObjectV30B.CDevice.IsSparrow_1_2_SFP_Device(oDMI.SysObjectId) Then
                    '----- Abbr. Sparrow 2nd, RedStar 1.2はAbbr.の対象外となるので非表示
                    Continue For
                End If

                '選択状態(Checkbox or select label)を更新
                Dim lvtmp As New ListViewItem

                ' Tag holds the host address. Together with the network-type sub-item, it is how
                ' every other routine finds this row's device in the collection.
                lvtmp.Tag = oDMI.HostAddress

                ' Column 0 shows the selected label or nothing, looked up by the device's
                ' IsSelected1.
                lvtmp.Text = Convert.ToString(selectedLabelHash.Item(oDMI.IsSelected1))

                For column As Integer = 0 To listViewColumnDefineCollection.Count - 1

                    ' A column name with no case here adds no sub-item, which moves every later
                    ' sub-item one place to the left.
                    Select Case listViewColumnDefineCollection.Item(column).ColumnName
                        Case "GroupName"
                            lvtmp.SubItems.Add(oDMI.GroupName)
                        Case "RegisterName"
                            lvtmp.SubItems.Add(oDMI.RegisterName)
                        Case "TypeOfNetwork"
                            lvtmp.SubItems.Add(oDMI.TypeOfNetwork)
                        Case "SysName"
                            lvtmp.SubItems.Add(oDMI.SysName)
                        Case "HostAddress"
                            lvtmp.SubItems.Add(oDMI.HostAddress)
                        Case "ModelName"

                            lvtmp.SubItems.Add(oDMI.ModelName)
                    End Select

                Next

                ' Only marked devices that passed the filters count, so a marked device that is
                ' hidden does not enable Next.
                If oDMI.IsSelected1 = True Then
                    selectedCount += 1
                End If
                itemcount += 1

                lvitemArray.Add(lvtmp)

            End If

        Next

        ' If no row passed the filters, Count - 1 is -1 and the array is empty, so AddRange adds
        ' nothing. For example, 3 rows give an array with bounds 0 to 2.
        Dim lvicol(lvitemArray.Count - 1) As ListViewItem

        For item As Integer = 0 To lvitemArray.Count - 1
            lvicol(item) = lvitemArray(item)
        Next

        Me.ltvDeviceList.Items.AddRange(lvicol)

        'デバイス件数表示
        Me.lblListCount.Text = String.Format(listCountLable, selectedCount, itemcount)

        '選択件数が0件であればネクストボタンを無効にする
        If selectedCount > 0 Then
            '選択件数が0件でない場合、Nextボタンが押下可能となる
            Me.myNextButton.Enabled = True
        Else
            '選択されたデバイスが0の場合、次のWizardにつうできない
            Me.myNextButton.Enabled = False
        End If

        'デバイスが1件以上存在する場合、リストアイテムの1行目にフォーカスを設定する
        If itemcount > 0 Then
            ' The first row is highlighted so that updateButtonEnable below has a highlighted row
            ' to test, and Select or Unselect starts out usable.
            Me.ltvDeviceList.Items(0).Selected = True
            Me.ltvDeviceList.Items(0).Focused = True
        End If

        Me.ltvDeviceList.Focus()

        ' updateButtonEnable reads the highlighted rows set just above, so it has to run last.
        updateButtonEnable()

    End Sub
#End Region


    ''' <summary>
    ''' Marks the devices behind the highlighted rows that are not yet marked. Rows are grouped by
    ''' network-type text into three lists of host addresses. A device matches only when both its
    ''' TypeOfNetwork and its HostAddress agree, so the same address on two networks stays separate.
    ''' Rows with any other network text are ignored.
    ''' </summary>
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        '選択処理
        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection

        For Each lvitem As ListViewItem In Me.ltvDeviceList.SelectedItems()
            If lvitem.SubItems(3).Text.Equals("NW1") Then
                selectedNW1deviceList.Add(Convert.ToString(lvitem.Tag))
            ElseIf lvitem.SubItems(3).Text.Equals("NW2") Then
                selectedNW2deviceList.Add(Convert.ToString(lvitem.Tag))
            ElseIf lvitem.SubItems(3).Text.Equals("-") Then
                selectedNULLdeviceList.Add(Convert.ToString(lvitem.Tag))
            End If
        Next

        Dim applyOtherMfp As Boolean = False
        Dim savePassword As Boolean = False
        Dim lastAdminPassword As String = ""
        Dim lastOpenApiUserName As String = ""
        Dim lastOpenApiPassword As String = ""

        ' leftDeviceCount counts the matched, unmarked devices that have no saved password, which
        ' is the number of dialogs this click may open. It is lowered before each dialog, so the
        ' apply-to-others option is offered only while more such devices remain. For example, 3
        ' devices give 2, 1 and 0, so the option is on, on, then off.
        Dim leftDeviceCount As Integer = 0
        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.IsSelected1 = False AndAlso Not objDMI.AdminInfo.SavePassword Then
                If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                    leftDeviceCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                    leftDeviceCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                    leftDeviceCount += 1
                End If
            End If
        Next

        ' Devices are visited in collection order, not in the order of the rows in the list.
        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.IsSelected1 = False Then
                If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                    ' Until the user chooses apply-to-others, each device without a saved password
                    ' opens its own dialog. A device that already has a saved password is marked
                    ' without a dialog and keeps its credentials.
                    If Not applyOtherMfp Then
                        If Not objDMI.AdminInfo.SavePassword Then
                            leftDeviceCount -= 1

                            Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                                dlg.TargetDeviceManagementInfo = objDMI

                                If leftDeviceCount > 0 Then
                                    dlg.EnalbeApplyOtherMfp = True
                                Else
                                    dlg.EnalbeApplyOtherMfp = False
                                End If

                                ' Cancel leaves the loop. This device and every later one stay
                                ' unmarked, earlier ones keep their new mark and credentials, and
                                ' updateSelectedLabel still runs.
                                If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                                    Exit For
                                End If

                                ' The password, the save flag and the Open API name and password
                                ' are read back from the dialog's TargetDeviceManagementInfo onto
                                ' the device.
                                objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                                objDMI.AdminInfo.SavePassword = dlg.TargetDeviceManagementInfo.AdminInfo.SavePassword

                                objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                applyOtherMfp = dlg.ApplyOther
                            End Using
                            ' Once apply-to-others is chosen, this device's values become the
                            ' template for every later match.
                            If applyOtherMfp Then
                                savePassword = objDMI.AdminInfo.SavePassword
                                lastAdminPassword = objDMI.AdminInfo.Password
                                lastOpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                                lastOpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                            End If
                        End If
                    Else
                        ' After apply-to-others, each later device without a saved password gets
                        ' the template values, including the template's save flag. A device that
                        ' already saved a password keeps its own values. In both cases the device
                        ' is then marked.
                        If applyOtherMfp AndAlso Not objDMI.AdminInfo.SavePassword Then
                            objDMI.AdminInfo.SavePassword = savePassword
                            objDMI.AdminInfo.Password = lastAdminPassword
                            objDMI.OpenApiInfo.OpenApiUserName = lastOpenApiUserName
                            objDMI.OpenApiInfo.OpenApiPassword = lastOpenApiPassword
                        End If
                    End If

                    ' Every matched device is marked, whether or not a dialog was shown for it.
                    objDMI.IsSelected1 = True
                ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                    If Not applyOtherMfp Then
                        If Not objDMI.AdminInfo.SavePassword Then
                            leftDeviceCount -= 1

                            Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                                dlg.TargetDeviceManagementInfo = objDMI

                                If leftDeviceCount > 0 Then
                                    dlg.EnalbeApplyOtherMfp = True
                                Else
                                    dlg.EnalbeApplyOtherMfp = False
                                End If

                                If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                                    Exit For
                                End If

                                objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                                objDMI.AdminInfo.SavePassword = dlg.TargetDeviceManagementInfo.AdminInfo.SavePassword

                                objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                applyOtherMfp = dlg.ApplyOther
                            End Using
                            If applyOtherMfp Then
                                savePassword = objDMI.AdminInfo.SavePassword
                                lastAdminPassword = objDMI.AdminInfo.Password
                                lastOpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                                lastOpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                            End If
                        End If
                    Else
                        If applyOtherMfp AndAlso Not objDMI.AdminInfo.SavePassword Then
                            objDMI.AdminInfo.SavePassword = savePassword
                            objDMI.AdminInfo.Password = lastAdminPassword
                            objDMI.OpenApiInfo.OpenApiUserName = lastOpenApiUserName
                            objDMI.OpenApiInfo.OpenApiPassword = lastOpenApiPassword
                        End If
                    End If

                    objDMI.IsSelected1 = True
                ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                    If Not applyOtherMfp Then
                        If Not objDMI.AdminInfo.SavePassword Then
                            leftDeviceCount -= 1

                            Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                                dlg.TargetDeviceManagementInfo = objDMI

                                If leftDeviceCount > 0 Then
                                    dlg.EnalbeApplyOtherMfp = True
                                Else
                                    dlg.EnalbeApplyOtherMfp = False
                                End If

                                If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                                    Exit For
                                End If

                                objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                                objDMI.AdminInfo.SavePassword = dlg.TargetDeviceManagementInfo.AdminInfo.SavePassword

                                objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                                objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                                applyOtherMfp = dlg.ApplyOther
                            End Using
                            If applyOtherMfp Then
                                savePassword = objDMI.AdminInfo.SavePassword
                                lastAdminPassword = objDMI.AdminInfo.Password
                                lastOpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                                lastOpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                            End If
                        End If
                    Else
                        If applyOtherMfp AndAlso Not objDMI.AdminInfo.SavePassword Then
                            objDMI.AdminInfo.SavePassword = savePassword
                            objDMI.AdminInfo.Password = lastAdminPassword
                            objDMI.OpenApiInfo.OpenApiUserName = lastOpenApiUserName
                            objDMI.OpenApiInfo.OpenApiPassword = lastOpenApiPassword
                        End If
                    End If

                    objDMI.IsSelected1 = True
                End If
            End If
        Next

        ' Redraws the labels, the count, the Next button and the Select and Unselect buttons from
        ' IsSelected1.
        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' Clears IsSelected1 on every device that matches a highlighted row by network type and host
    ''' address. It shows no dialog and leaves the credentials as they are, so selecting the device
    ''' again without a saved password asks again.
    ''' </summary>
    Private Sub btnUnselect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click
        '選択解除処理

        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection

        For Each lvItem As ListViewItem In Me.ltvDeviceList.SelectedItems()
            If lvItem.SubItems(3).Text.Equals("NW1") Then
                selectedNW1deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("NW2") Then
                selectedNW2deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("-") Then
                selectedNULLdeviceList.Add(Convert.ToString(lvItem.Tag))
            End If
        Next

        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                objDMI.IsSelected1 = False
            ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                objDMI.IsSelected1 = False
            ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                objDMI.IsSelected1 = False
            End If
        Next

        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' Builds the marked lists from the collection, not from the rows, and then walks every row. A
    ''' row whose network text and Tag match a marked device gets the selected label; every other
    ''' row gets the empty one. totalCount is the number of rows shown, so devices hidden by the
    ''' filters count toward neither figure.
    ''' </summary>
    Private Sub updateSelectedLabel()
        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection

        Dim selectedCount As Integer = 0
        Dim totalCount As Integer = 0
        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.IsSelected1 AndAlso objDMI.TypeOfNetwork.Equals("NW1") Then
                selectedNW1deviceList.Add(objDMI.HostAddress)
            ElseIf objDMI.IsSelected1 AndAlso objDMI.TypeOfNetwork.Equals("NW2") Then
                selectedNW2deviceList.Add(objDMI.HostAddress)
            ElseIf objDMI.IsSelected1 AndAlso objDMI.TypeOfNetwork.Equals("-") Then
                selectedNULLdeviceList.Add(objDMI.HostAddress)
            End If
        Next

        For Each lvItem As ListViewItem In Me.ltvDeviceList.Items
            totalCount += 1

            If lvItem.SubItems(3).Text.Equals("NW1") AndAlso selectedNW1deviceList.Contains(Convert.ToString(lvItem.Tag)) Then

                lvItem.Text = Convert.ToString(selectedLabelHash.Item(True))
                selectedCount += 1

            ElseIf lvItem.SubItems(3).Text.Equals("NW2") AndAlso selectedNW2deviceList.Contains(Convert.ToString(lvItem.Tag)) Then

                lvItem.Text = Convert.ToString(selectedLabelHash.Item(True))
                selectedCount += 1

            ElseIf lvItem.SubItems(3).Text.Equals("-") AndAlso selectedNULLdeviceList.Contains(Convert.ToString(lvItem.Tag)) Then

                lvItem.Text = Convert.ToString(selectedLabelHash.Item(True))
                selectedCount += 1

            Else

                lvItem.Text = Convert.ToString(selectedLabelHash.Item(False))

            End If
        Next

        'デバイス件数表示
        Me.lblListCount.Text = String.Format(listCountLable, selectedCount, totalCount)

        'デバイス選択ダイアログの選択件数表示部を更新する
        If selectedCount > 0 Then
            Me.myNextButton.Enabled = True
        Else
            '選択されたデバイスが0の場合、次のWizardにつうできない
            Me.myNextButton.Enabled = False
        End If

        updateButtonEnable()

    End Sub

    ''' <summary>
    ''' The control must already sit on a form that implements IWizardMain, or DirectCast throws
    ''' InvalidCastException. The order of steps matters: the settings are fetched before
    ''' initListView, which needs m_DeviceListSetting. initListView runs before
    ''' showDeviceManagementInfoCollection, which needs m_ListViewControl and myNextButton.
    ''' </summary>
    Public Sub LoadData() Implements _
                                IWizardPanel.LoadData
        ' All three action buttons start enabled. showDeviceManagementInfoCollection then sets
        ' Select and Unselect from the highlighted rows. The password button stays enabled and
        ' does nothing when no row is highlighted.
        Me.btnSelect_Acs.Enabled = True
        Me.btnUnselect_Acs.Enabled = True
        Me.btnChangePassword_AcsD.Enabled = True
        Resource.CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)

        Me.ctmChangePassword.Name = "ctmChangePassword"
        Me.ctmSelect.Name = "ctmSelect"
        Me.ctmUnselect.Name = "ctmUnselect"

        Resource.CResourceUtility.SetResourceContext(Me, Me.ctmDeviceList)

        ' From here on, the page reads and writes the device records of the collection the parent
        ' form exposes.
        m_DeviceManagementInfoCollection = DirectCast(ParentForm, IWizardMain).DeviceManagementInfoCollection
        myNextButton = DirectCast(ParentForm, IWizardMain).WizrardNextButton
        m_HelpNamespace = DirectCast(ParentForm, IWizardMain).HelpName
        m_HelpKeyword = DirectCast(ParentForm, IWizardMain).HelpKeyword

        '次のWizardに処理を実行する前に、最初のWizardに戻るボタンを
        '非表示にする
        DirectCast(ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        'AppSetting.CAppSettingからデバイスリストの設定を取得
        DirectCast(ParentForm, IWizardMain).DeviceList.Clear()

        ' This must be assigned before initListView, which passes it to the list setup.
        m_DeviceListSetting = DirectCast(ParentForm, IWizardMain).DeviceListSetting

        '----- ListView初期化 Start
        initListView()

        showDeviceManagementInfoCollection()
        '----- ListView初期化 End
    End Sub

    ''' <summary>
    ''' Highlight changes made by keyboard or mouse are picked up when the key or button is
    ''' released, and that refreshes Select and Unselect.
    ''' </summary>
    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        updateButtonEnable()
    End Sub

    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Select is enabled only when some highlighted row belongs to an unmarked device, and Unselect
    ''' only when some belongs to a marked one. Both are off when nothing is highlighted. For
    ''' example, two highlighted rows that are both marked turn Unselect on and Select off.
    ''' </summary>
    Private Sub updateButtonEnable()
        Dim selectedIndexCount As Integer = ltvDeviceList.SelectedIndices.Count

        Dim enableSelectButton As Boolean = True
        Dim enableUnselectButton As Boolean = True

        Try

            If selectedIndexCount = 0 Then
                enableSelectButton = False
                enableUnselectButton = False
                ' Exit Try still runs Finally, which applies the two false flags.
                Exit Try
            End If

            Dim currentSelectedCount As Integer = getCurrentSelectedCount()

            If currentSelectedCount = 0 Then
                enableUnselectButton = False
            End If

            Dim currentUnselectedCount As Integer = getCurrentUnselectedCount()

            If currentUnselectedCount = 0 Then
                enableSelectButton = False
            End If

        Catch ex As Exception
            '何もしない
        Finally
            ' Finally applies whatever the flags hold, so if a count throws, any button not yet
            ' decided stays enabled.
            Me.btnSelect_Acs.Enabled = enableSelectButton            ' ボタン制御
            Me.btnUnselect_Acs.Enabled = enableUnselectButton
        End Try

    End Sub

    ''' <summary>
    ''' Counts the marked devices that match a highlighted row by network type and host address. The
    ''' count is taken over devices, not rows, and a row whose network text is not NW1, NW2 or "-"
    ''' matches nothing.
    ''' </summary>
    Private Function getCurrentSelectedCount() As Integer
        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection

        Dim currentSelectedCount As Integer = 0

        For Each lvItem As ListViewItem In Me.ltvDeviceList.SelectedItems()
            If lvItem.SubItems(3).Text.Equals("NW1") Then
                selectedNW1deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("NW2") Then
                selectedNW2deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("-") Then
                selectedNULLdeviceList.Add(Convert.ToString(lvItem.Tag))
            End If
        Next

        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.IsSelected1 Then
                If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                    currentSelectedCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                    currentSelectedCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                    currentSelectedCount += 1
                End If
            End If
        Next

        Return currentSelectedCount

    End Function

    ''' <summary>
    ''' Mirrors getCurrentSelectedCount but counts the matching devices that are not marked.
    ''' </summary>
    Private Function getCurrentUnselectedCount() As Integer
        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection
        Dim currentUnselectedCount As Integer = 0

        For Each lvItem As ListViewItem In Me.ltvDeviceList.SelectedItems()
            If lvItem.SubItems(3).Text.Equals("NW1") Then
                selectedNW1deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("NW2") Then
                selectedNW2deviceList.Add(Convert.ToString(lvItem.Tag))
            ElseIf lvItem.SubItems(3).Text.Equals("-") Then
                selectedNULLdeviceList.Add(Convert.ToString(lvItem.Tag))
            End If
        Next

        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If Not objDMI.IsSelected1 Then
                If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                    currentUnselectedCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                    currentUnselectedCount += 1
                ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                    currentUnselectedCount += 1
                End If
            End If
        Next

        Return currentUnselectedCount

    End Function

    ''' <summary>
    ''' Double-click toggles the highlight. If any highlighted row's device is marked, all matched
    ''' devices are unmarked; only when none is marked does it select. A mixed highlight therefore
    ''' unmarks.
    ''' </summary>
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
        Dim currentSelectedCount As Integer = getCurrentSelectedCount()

        If currentSelectedCount > 0 Then
            btnUnselect_Acs.PerformClick()
            Return
        End If

        Dim currentUnselectedCount As Integer = getCurrentUnselectedCount()

        If currentUnselectedCount > 0 Then
            btnSelect_Acs.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' This event and the two at the end of the class are declared to meet the IWizardPanel
    ''' contract.
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo


    ''' <summary>
    ''' Sets new admin passwords and Open API credentials for every highlighted row's device, marked
    ''' or not. It changes neither IsSelected1 nor the save-password flag. Unlike the select action,
    ''' it asks even for devices that already have a saved password, and it passes m_HelpNamespace
    ''' to the dialog.
    ''' </summary>
    Private Sub btnChangePassword_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword_AcsD.Click
        Dim selectedNW1deviceList As New StringCollection
        Dim selectedNW2deviceList As New StringCollection
        Dim selectedNULLdeviceList As New StringCollection

        Dim applyOtherMfp As Boolean = False
        Dim savePassword As Boolean = False
        Dim lastAdminPassword As String = ""
        Dim leftDeviceCount As Integer = 0

        For Each lvitem As ListViewItem In Me.ltvDeviceList.SelectedItems()
            If lvitem.SubItems(3).Text.Equals("NW1") Then
                selectedNW1deviceList.Add(Convert.ToString(lvitem.Tag))
            ElseIf lvitem.SubItems(3).Text.Equals("NW2") Then
                selectedNW2deviceList.Add(Convert.ToString(lvitem.Tag))
            ElseIf lvitem.SubItems(3).Text.Equals("-") Then
                selectedNULLdeviceList.Add(Convert.ToString(lvitem.Tag))
            End If
        Next

        ' leftDeviceCount starts at the number of highlighted rows, so the apply-to-others option
        ' stays on while later rows remain. For example, with 2 rows the first dialog takes it
        ' from 2 to 1 with the option on; if the user declines, the second takes it from 1 to 0
        ' with the option off.
        leftDeviceCount = ltvDeviceList.SelectedItems.Count

        ' lastSetting only holds the template credentials after apply-to-others is chosen; it is
        ' never added to the collection.
        Dim lastSetting As New Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        For Each objDMI As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If objDMI.TypeOfNetwork.Equals("NW1") AndAlso selectedNW1deviceList.Contains(objDMI.HostAddress) Then
                If Not applyOtherMfp Then
                    leftDeviceCount -= 1

                    Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                        dlg.HelpProvider1.HelpNamespace = m_HelpNamespace
                        dlg.TargetDeviceManagementInfo = objDMI

                        If leftDeviceCount > 0 Then
                            dlg.EnalbeApplyOtherMfp = True
                        Else
                            dlg.EnalbeApplyOtherMfp = False
                        End If

                        ' Cancel stops the loop. Devices already handled keep their new
                        ' credentials, and later ones keep their old credentials.
                        If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                            Exit For
                        End If

                        objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                        objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                        applyOtherMfp = dlg.ApplyOther
                    End Using
                    If applyOtherMfp Then
                        lastSetting.AdminInfo.Password = objDMI.AdminInfo.Password
                        lastSetting.OpenApiInfo.OpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                        lastSetting.OpenApiInfo.OpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                    End If
                Else
                    ' After apply-to-others, every later match gets the template credentials with
                    ' no further dialog.
                    If applyOtherMfp Then
                        objDMI.AdminInfo.Password = lastSetting.AdminInfo.Password
                        objDMI.OpenApiInfo.OpenApiUserName = lastSetting.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = lastSetting.OpenApiInfo.OpenApiPassword
                    End If
                End If

            ElseIf objDMI.TypeOfNetwork.Equals("NW2") AndAlso selectedNW2deviceList.Contains(objDMI.HostAddress) Then
                ' The NW2 branch repeats the NW1 branch against its own list; keep the three
                ' branches in step.
                If Not applyOtherMfp Then
                    leftDeviceCount -= 1

                    Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                        dlg.HelpProvider1.HelpNamespace = m_HelpNamespace
                        dlg.TargetDeviceManagementInfo = objDMI

                        If leftDeviceCount > 0 Then
                            dlg.EnalbeApplyOtherMfp = True
                        Else
                            dlg.EnalbeApplyOtherMfp = False
                        End If

                        If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                            Exit For
                        End If

                        objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                        objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                        applyOtherMfp = dlg.ApplyOther
                    End Using
                    If applyOtherMfp Then
                        lastSetting.AdminInfo.Password = objDMI.AdminInfo.Password
                        lastSetting.OpenApiInfo.OpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                        lastSetting.OpenApiInfo.OpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                    End If
                Else
                    If applyOtherMfp Then
                        objDMI.AdminInfo.Password = lastSetting.AdminInfo.Password
                        objDMI.OpenApiInfo.OpenApiUserName = lastSetting.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = lastSetting.OpenApiInfo.OpenApiPassword
                    End If
                End If

            ElseIf objDMI.TypeOfNetwork.Equals("-") AndAlso selectedNULLdeviceList.Contains(objDMI.HostAddress) Then
                ' The "-" branch repeats the same steps for devices whose network text is a dash.
                If Not applyOtherMfp Then
                    leftDeviceCount -= 1

                    Using dlg As New BulkMaintenance.Wizard.common.FAdminPassword
                        dlg.HelpProvider1.HelpNamespace = m_HelpNamespace
                        dlg.TargetDeviceManagementInfo = objDMI

                        If leftDeviceCount > 0 Then
                            dlg.EnalbeApplyOtherMfp = True
                        Else
                            dlg.EnalbeApplyOtherMfp = False
                        End If

                        If dlg.ShowDialog(Me) = DialogResult.Cancel Then
                            Exit For
                        End If

                        objDMI.AdminInfo.Password = dlg.TargetDeviceManagementInfo.AdminInfo.Password

                        objDMI.OpenApiInfo.OpenApiUserName = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = dlg.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword

                        applyOtherMfp = dlg.ApplyOther
                    End Using
                    If applyOtherMfp Then
                        lastSetting.AdminInfo.Password = objDMI.AdminInfo.Password
                        lastSetting.OpenApiInfo.OpenApiUserName = objDMI.OpenApiInfo.OpenApiUserName
                        lastSetting.OpenApiInfo.OpenApiPassword = objDMI.OpenApiInfo.OpenApiPassword
                    End If
                Else
                    If applyOtherMfp Then
                        objDMI.AdminInfo.Password = lastSetting.AdminInfo.Password
                        objDMI.OpenApiInfo.OpenApiUserName = lastSetting.OpenApiInfo.OpenApiUserName
                        objDMI.OpenApiInfo.OpenApiPassword = lastSetting.OpenApiInfo.OpenApiPassword
                    End If
                End If
            End If
        Next

        ' IsSelected1 does not change here, so this mostly redraws, but it also refreshes Select
        ' and Unselect.
        updateSelectedLabel()

    End Sub

    ''' <summary>
    ''' デバイスリストのコンテキストメニューが開かれた時の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmDeviceList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmDeviceList.Popup
        'ボタンに処理を委譲している
        ctmSelect.Enabled = btnSelect_Acs.Enabled
        ' The menu items copy the buttons' Enabled state when the menu opens, so the menu is only
        ' as current as the last updateButtonEnable call.
        ctmUnselect.Enabled = btnUnselect_Acs.Enabled
        ctmChangePassword.Enabled = btnChangePassword_AcsD.Enabled
    End Sub

    ''' <summary>
    ''' コンテキストメニュー／選択が押された時の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
        ' The menu runs through the button handler, so both paths behave the same. PerformClick is
        ' also used in the same way by the double-click handler and the other two menu items.
        btnSelect_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー／選択解除が押された時の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
        btnUnselect_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー／アドミン実行パスワード設定が押された時の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmChangePassword.Click
        btnChangePassword_AcsD.PerformClick()
    End Sub

    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

End Class
End Namespace
