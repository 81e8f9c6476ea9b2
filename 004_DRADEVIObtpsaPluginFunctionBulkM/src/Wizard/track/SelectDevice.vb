' Implements a wizard page that lists the devices from the wizard's shared device collection that
' are flagged to show and can operate the Scan_SendMail function, and lets the operator mark or
' unmark them through IsSelected1. LoadData must run first: it takes the collection, the Next
' button, the list settings and the help data from the parent form, then builds and fills the list
' view. Each row carries its device's HostAddress in Tag, and every handler maps highlighted rows
' back to devices by that address. Marking devices that have no saved admin password, and the
' change-password action, both prompt through FAdminPassword and write the entered credentials
' into the device objects. After each change, updateSelectedLabel redraws the marks and counts and
' enables Next only while a shown device is marked.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

Namespace Wizard.track
Public Class SelectDevice
    Implements IWizardPanel

    ''' <summary>
    ''' CUtil.InitFont is given the Controls collection, so it has to follow InitializeComponent,
    ''' which creates those controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        CUtil.InitFont(Controls)
    End Sub

#Region " メンバー変数"
    ''' <summary>
    ''' Taken from the parent wizard in LoadData, and every handler reads or writes its devices, so
    ''' no handler may run before LoadData.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    ''' <summary>
    ''' The wizard's Next button, fetched in LoadData; it is enabled only while at least one shown
    ''' device is marked.
    ''' </summary>
    Private myNextButton As Button

    ''' <summary>
    ''' デバイス一覧ソート用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DeviceListSetting As CAppGuiSetting
    ''' <summary>
    ''' The help namespace and keyword are handed only to the password dialog opened by the
    ''' change-password action.
    ''' </summary>
    Private m_HelpNamespace As String
    Private m_HelpKeyword As String

    ''' <summary>
    ''' Holds the index of the last clicked column header; it stays -1 until the first header click.
    ''' </summary>
    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' Built by initListView; it supplies the column definitions used to fill the rows and performs
    ''' the sorting.
    ''' </summary>
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Maps Boolean True to the localized selected label and False to an empty string; it is filled
    ''' at the start of showDeviceManagementInfoCollection, so it is empty until the list is first
    ''' drawn.
    ''' </summary>
    Private selectedLabelHash As Hashtable = New Hashtable
    ''' <summary>
    ''' A format string read at construction, later formatted with {0} as the number of marked shown
    ''' devices and {1} as the number of shown devices.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.getResource("Count_Current")

#End Region
    '------------------------------------------------------
    'ListViewカラムクリック
    '引数　sende,e：通常
    '機能　カラムヘッダークリック時はソートする
    '戻値　なし
    '------------------------------------------------------
    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        ' The returned control is kept in m_ListViewControl, which both column sorting and the
        ' column definitions in showDeviceManagementInfoCollection depend on, so this must run
        ' before the list is filled.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Select")
        ' Removing the handler before adding it keeps only one attached if LoadData runs more than
        ' once; RemoveHandler does nothing when the handler is not yet attached.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' Remembers the clicked column and leaves the actual sorting of the rows to m_ListViewControl.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        '今回クリックされたコラムを設定する
        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub


    '------------------------------------------------------
    'デバイス一覧画面に表示する
    '引数　
    '機能　デバイス一覧を表示する、デバイス一覧画面の
    '戻値　なし
    '------------------------------------------------------
    Private Sub showDeviceManagementInfoCollection()

        ' Clears and rebuilds every row from the collection, then sets the count label, the Next
        ' button, the initial highlight and the button states.
        Dim itemList As New ArrayList
        Dim item As ListViewItem
        Dim itemArray() As ListViewItem
        Dim i, j, selectedCount As Integer
        Dim listViewColumnDefineCollection As CListViewColumnDefineCollection
        Dim allCount As Integer = 0
        selectedCount = 0

        '表示用カラム定義を取得する
        listViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()
        '選択項目の文字定義を反映。バラバラなのはマルチリンガル対応対策
        selectedLabelHash.Item(True) = CResourceUtility.getResource("Status_Select")
        selectedLabelHash.Item(False) = ""
        ltvDeviceList.Items.Clear()
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            Dim isApiSupport As Integer
            ' A device counts as supported only when it is not managed as a local file and its
            ' Scan_SendMail load configuration exists and can be operated.
            Dim loadConfigDestination = deviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Scan_SendMail)
            If deviceManagementInfo.IsLocalFileManagement OrElse loadConfigDestination Is Nothing OrElse Not loadConfigDestination.CanOperate Then
                isApiSupport = 0
            Else
                isApiSupport = 1
            End If
            ' VB converts True to -1, so 1 And -1 = 1 and the row is shown; a False ShowOnList
            ' gives 1 And 0 = 0, and an unsupported device gives 0, so both conditions must hold.
            If ((isApiSupport And (CInt(deviceManagementInfo.ShowOnList)))) Then
                'ここで描画毎に行われてしまう
                item = New ListViewItem
                allCount = allCount + 1                                        'リスト総件数加算

                ' Every handler uses this host address to find the row's device, so all devices
                ' that share an address are changed together.
                item.Tag = deviceManagementInfo.HostAddress
                ' The first column holds the mark label, not a device field; the subitems follow
                ' in display-column order, and a column name not matched below adds no subitem.
                item.Text = Convert.ToString(selectedLabelHash.Item(deviceManagementInfo.IsSelected1))
                For j = 0 To (listViewColumnDefineCollection.Count - 1)
                    Select Case listViewColumnDefineCollection.Item(j).ColumnName
                        Case "GroupName"
                            item.SubItems.Add(deviceManagementInfo.GroupName)
                        Case "RegisterName"
                            item.SubItems.Add(deviceManagementInfo.RegisterName)
                        Case "SysName"
                            item.SubItems.Add(deviceManagementInfo.SysName)
                        Case "HostAddress"
                            item.SubItems.Add(deviceManagementInfo.HostAddress)
                        Case "ModelName"
                            item.SubItems.Add(deviceManagementInfo.ModelName)
                    End Select
                Next
                If deviceManagementInfo.IsSelected1 Then
                    selectedCount = selectedCount + 1
                End If

                itemList.Add(item)
            End If
        Next
        ' With no rows the upper bound is -1, which yields an empty array, so AddRange adds
        ' nothing.
        itemArray = New ListViewItem(itemList.Count - 1) {}
        For i = 0 To itemList.Count - 1
            itemArray(i) = CType(itemList(i), ListViewItem)
        Next
        ltvDeviceList.Items.AddRange(itemArray)

        'ラベル書き換え
        lblListCount.Text = String.Format(listCountLable, selectedCount, allCount)
        ' Example: 5 shown rows, 2 of them marked, format as {0}=2 and {1}=5, and Next is enabled.
        If selectedCount > 0 Then
            '選択デバイスが一台でもあればOKにする
            myNextButton.Enabled = True
        Else
            myNextButton.Enabled = False
        End If

        ' Highlighting the first row means updateButtonEnable, called last, sees one highlighted
        ' row and enables select or unselect to match its mark.
        If allCount > 0 Then
            '選択カーソルの移動
            ltvDeviceList.Items(0).Selected = True '0番目のアイテムを選択状態にする。
            ltvDeviceList.Items(0).Focused = True
        End If
        ltvDeviceList.Focus()
        updateButtonEnable()
    End Sub

#Region "コントロールのイベントハンドリング"

    '------------------------------------------------------
    '選択クリック
    '引数　sende,e：通常
    '機能　選択デバイスリストの内容を選択状態にする
    '戻値　なし
    '------------------------------------------------------
    Private Sub btnSelect_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click
        ' Marks the device of every highlighted row that is not yet marked, and first asks for an
        ' admin password for each such device that has no saved one.
        Dim selectedList As New Specialized.StringCollection
        Dim isApplyOther As Boolean = False                                 '今回の設定を他デバイスにも適用するかどうか
        Dim isApplyOtherPasswordOnlySave As Boolean                         '今回の設定(「情報を保存する」にチェック時)を他デバイスにも適用するかどうか
        Dim isApplyOtherPasswordOnly As String = String.Empty                      '今回の設定(パスワードのみ)を他デバイスにも適用するかどうか
        Dim applyOtherOpenApiUserName As String = String.Empty
        Dim applyOtherOpenApiPassword As String = String.Empty

        For Each show As ListViewItem In ltvDeviceList.SelectedItems
            selectedList.Add(Convert.ToString(show.Tag))
        Next


        ' The first pass counts newly marked devices that lack a saved password, so each dialog
        ' knows whether others remain. Example: three such devices give 3; the first dialog sees 2
        ' and offers apply-to-others, and if it is declined, the third dialog sees 0 and does not
        ' offer it.
        Dim unselectedCount As Integer = 0
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If selectedList.Contains(deviceManagementInfo.HostAddress) AndAlso Not deviceManagementInfo.IsSelected1 Then
                If deviceManagementInfo.AdminInfo.SavePassword = False Then
                    'パスワード保存デバイス以外を選択した時は残りのパスワード保存無デバイス数を更新
                    unselectedCount = unselectedCount + 1
                End If
            End If
        Next


        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If selectedList.Contains(deviceManagementInfo.HostAddress) AndAlso Not deviceManagementInfo.IsSelected1 Then
                ' Once the operator chooses apply-to-others, no further dialogs open. Every
                ' remaining newly selected device without a saved password then gets the first
                ' entry's password, save flag and OpenApi user name and password; a device with a
                ' saved password keeps its own.
                If isApplyOther = False AndAlso deviceManagementInfo.AdminInfo.SavePassword = False Then
                    'パスワード保存デバイス以外を選択した時は残りのパスワード保存無デバイス数を更新
                    unselectedCount = unselectedCount - 1
                    'パスワードを持っていないASデバイスの場合は、ダイアログを表示してパスワードの設定をする
                    Using f As New FAdminPassword
                        f.TargetDeviceManagementInfo = deviceManagementInfo
                        If unselectedCount > 0 Then
                            '自身以外に対象が残っている
                            f.EnalbeApplyOtherMfp = True
                        Else
                            f.EnalbeApplyOtherMfp = False
                        End If
                        Dim ret As DialogResult = f.ShowDialog(Me)

                        '0520 ADD
                        If ret = Windows.Forms.DialogResult.Cancel Then
                            ' On Cancel the loop ends: this device and all later ones stay
                            ' unmarked, earlier ones keep their new marks, and the label is still
                            ' refreshed below.
                            Exit For
                        End If

                        '0606 ADD
                        deviceManagementInfo.AdminInfo.Password = f.TargetDeviceManagementInfo.AdminInfo.Password
                        ' Copies the credentials entered in the dialog, including the
                        ' save-password flag, from the dialog's target into this device.
                        deviceManagementInfo.AdminInfo.SavePassword = f.TargetDeviceManagementInfo.AdminInfo.SavePassword
                        deviceManagementInfo.OpenApiInfo.OpenApiUserName = f.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        deviceManagementInfo.OpenApiInfo.OpenApiPassword = f.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                        ' When apply-to-others is chosen, this device's values are kept and handed
                        ' to the remaining devices in the else branch below.
                        isApplyOther = f.ApplyOther
                        If isApplyOther = True Then
                            'パスワード保存有チェックを取得
                            isApplyOtherPasswordOnlySave = deviceManagementInfo.AdminInfo.SavePassword
                            'パスワードを取得
                            isApplyOtherPasswordOnly = deviceManagementInfo.AdminInfo.Password
                            applyOtherOpenApiUserName = deviceManagementInfo.OpenApiInfo.OpenApiUserName
                            applyOtherOpenApiPassword = deviceManagementInfo.OpenApiInfo.OpenApiPassword
                        End If
                    End Using
                Else
                    If isApplyOther = True AndAlso deviceManagementInfo.AdminInfo.SavePassword = False Then
                        '他のASデバイスに適用する時    0607
                        '保存する有無と入力されたパスワードを、選択したASデバイスに適用する
                        deviceManagementInfo.AdminInfo.SavePassword = isApplyOtherPasswordOnlySave
                        deviceManagementInfo.AdminInfo.Password = isApplyOtherPasswordOnly
                        deviceManagementInfo.OpenApiInfo.OpenApiUserName = applyOtherOpenApiUserName
                        deviceManagementInfo.OpenApiInfo.OpenApiPassword = applyOtherOpenApiPassword
                    End If
                End If

                ' Reached for each newly marked device whose dialog was not cancelled, including
                ' devices with a saved password, which get no dialog at all.
                deviceManagementInfo.IsSelected1 = True
            End If
        Next
        updateSelectedLabel()
    End Sub

    '------------------------------------------------------
    '選択解除クリック
    '引数　sende,e：通常
    '機能　選択デバイスリストの内容を選択解除状態にする
    '戻値　なし
    '------------------------------------------------------
    Private Sub btnUnselect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselect_Acs.Click
        ' Clears the mark on every highlighted row's device; no dialog opens, and the stored
        ' credentials stay on the device.
        Dim selectedList As New Specialized.StringCollection
        For Each show As ListViewItem In ltvDeviceList.SelectedItems
            selectedList.Add(Convert.ToString(show.Tag))
        Next
        '選択解除状態にする
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If selectedList.Contains(deviceManagementInfo.HostAddress) Then
                deviceManagementInfo.IsSelected1 = False
            End If
        Next
        updateSelectedLabel()
    End Sub

    '------------------------------------------------------
    'ラベルの更新
    '引数　なし
    '機能　現在選択しているデータを行に反映する
    '戻値　なし
    '------------------------------------------------------
    Private Sub updateSelectedLabel()
        ' Redraws the mark column from IsSelected1 for every shown row and recounts. i counts
        ' shown rows only, so devices hidden from the list appear in neither number.
        Dim selectedList As New Specialized.StringCollection
        Dim i As Integer
        Dim selectedCount = 0
        i = 0
        'チェック有りデバイス取得
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If deviceManagementInfo.IsSelected1 Then
                selectedList.Add(deviceManagementInfo.HostAddress)
            End If
        Next
        'リストを確認してチェック有りなら「選択」無しなら「」を設定
        For Each item As ListViewItem In ltvDeviceList.Items
            i = i + 1 'リスト件数カウントアップ
            If selectedList.Contains(Convert.ToString(item.Tag)) Then
                item.Text = Convert.ToString(selectedLabelHash.Item(True))
                selectedCount = selectedCount + 1
            Else
                item.Text = Convert.ToString(selectedLabelHash.Item(False))
            End If
        Next

        lblListCount.Text = String.Format(listCountLable, selectedCount, i) 'ラベル更新
        If selectedCount > 0 Then '選択デバイスが一台でもあればOKにする
            myNextButton.Enabled = True
        Else
            myNextButton.Enabled = False
        End If

        ' Called last so the select and unselect buttons reflect the new marks of the rows that
        ' are still highlighted.
        updateButtonEnable()

    End Sub
    ''' <summary>
    ''' 画面表示時のコントロール設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)
        Me.ctmSelect.Name = "ctmSelect"
        Me.ctmUnselect.Name = "ctmUnselect"
        Me.ctmChangePassword.Name = "ctmChangePassword"
        CResourceUtility.SetResourceContext(Me, ctmDeviceList)

        ' The parent form must implement IWizardMain or the cast throws. All five values are
        ' fetched before initListView, which needs the list setting, and before the list is
        ' filled, which needs the collection and the Next button.
        m_DeviceManagementInfoCollection = CType(Me.ParentForm(), IWizardMain).DeviceManagementInfoCollection
        myNextButton = CType(Me.ParentForm(), IWizardMain).WizrardNextButton
        m_DeviceListSetting = CType(Me.ParentForm(), IWizardMain).DeviceListSetting
        m_HelpNamespace = CType(Me.ParentForm, IWizardMain).HelpName
        m_HelpKeyword = CType(Me.ParentForm, IWizardMain).HelpKeyword

        '初期化
        initListView()
        showDeviceManagementInfoCollection()

    End Sub
#End Region

#Region "ステータス更新"
    '------------------------------------------------------
    'リストのキーアップイベント
    '引数　通常
    '機能　ボタンの使用可否を更新する
    '戻値　なし
    '------------------------------------------------------
    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        ' Keyboard and mouse can both change which rows are highlighted, so the button states are
        ' recomputed after each key or mouse release.
        updateButtonEnable()
    End Sub

    '------------------------------------------------------
    'リストのマウスアップイベント
    '引数　通常
    '機能　ボタンの使用可否を更新する
    '戻値　なし
    '------------------------------------------------------
    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' 全てのUIの使用・不使用をチェックして適切な値を設定する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateButtonEnable()

        '-----------------------------------------------------------------------------
        'コントロールの使用可能・不可能の設定
        '条件
        '共通
        '　選択なし　：すべて不可能
        '　選択状態　：選択・選択解除は可能（ダブルクリック対応）
        '-----------------------------------------------------------------------------
        Dim bSelect = True
        ' Select stays enabled only when a highlighted row's device is unmarked, and unselect only
        ' when one is marked; when both kinds are highlighted, both buttons stay enabled.
        Dim bUnSelect = True
        Dim selectCount As Integer = Me.ltvDeviceList.SelectedIndices.Count
        Dim currentSelectedCount As Integer
        Dim currentUnSelectedCount As Integer

        ' Exit Try still runs Finally, so the flags are always written to the buttons; any
        ' exception is swallowed, and the flags keep whatever values were set up to that point.
        Try

            '-----------------------------------------------------------------------------
            '共通設定（選択なし）
            '-----------------------------------------------------------------------------
            If selectCount = 0 Then
                bSelect = False
                bUnSelect = False
                'すべて使用不可
                Exit Try
            End If
            ' Example: 3 highlighted rows with 2 marked give a selected count of 2 and an
            ' unselected count of 1, so both buttons are enabled.
            currentSelectedCount = getCurrentSelectedCount()

            '操作には包含より大が必要
            If currentSelectedCount = 0 Then
                bUnSelect = False
            End If

            '設定されていないデバイスが一つでもあればロック可能
            currentUnSelectedCount = getCurrentUnselectedCount()
            If currentUnSelectedCount = 0 Then
                bSelect = False
            End If

        Catch ex As Exception

        Finally
            btnSelect_Acs.Enabled = bSelect
            btnUnselect_Acs.Enabled = bUnSelect
        End Try

    End Sub

    '------------------------------------------------------
    '現在の選択デバイスリストから選択されているものの数を
    '取得する
    '引数　なし
    '機能　なし
    '戻値　選択されている数
    '------------------------------------------------------
    Private Function getCurrentSelectedCount() As Integer
        ' Counts the devices whose address is among the highlighted rows and that are marked;
        ' getCurrentUnselectedCount does the same with the mark test reversed.
        Dim currentSelectedCount As Integer
        Dim selectedList As New Specialized.StringCollection

        '現在の選択デバイスリストのアドレスリストを作成
        currentSelectedCount = 0
        For Each selectedItem As ListViewItem In ltvDeviceList.SelectedItems
            selectedList.Add(Convert.ToString(selectedItem.Tag))
        Next

        '対象デバイスから選択されているものを数える
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If selectedList.Contains(deviceManagementInfo.HostAddress) AndAlso (deviceManagementInfo.IsSelected1 = True) Then
                currentSelectedCount += 1
            End If
        Next

        Return currentSelectedCount
    End Function
    '------------------------------------------------------
    '現在の選択デバイスリストから選択されていないものの数
    'を取得する
    '引数　なし
    '機能　なし
    '戻値　選択されていない数
    '------------------------------------------------------
    Private Function getCurrentUnselectedCount() As Integer
        Dim currentUnSelectedCount As Integer
        Dim selectedList As New Specialized.StringCollection

        '現在の選択デバイスリストのアドレスリストを作成
        currentUnSelectedCount = 0
        For Each selectedItem As ListViewItem In ltvDeviceList.SelectedItems
            selectedList.Add(Convert.ToString(selectedItem.Tag))
        Next

        '対象デバイスから選択されていないものを数える
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If selectedList.Contains(deviceManagementInfo.HostAddress) AndAlso (deviceManagementInfo.IsSelected1 = False) Then
                currentUnSelectedCount += 1
            End If
        Next

        Return currentUnSelectedCount
    End Function
    '------------------------------------------------------
    'リストのマウスダブルクリックイベント
    '引数　通常
    '機能　なし
    '戻値　なし
    '------------------------------------------------------
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ltvDeviceList.DoubleClick
        ' A marked device wins: with a mix of rows highlighted, a double click unmarks all of
        ' them, and only when none is marked does it mark them.
        If getCurrentSelectedCount() > 0 Then
            '選択しているデバイスがある時は選択クリア
            btnUnselect_Acs.PerformClick()
        ElseIf getCurrentUnselectedCount() > 0 Then
            '選択していないデバイスがある時は選択する
            btnSelect_Acs.PerformClick()
        End If
    End Sub
#End Region

#Region " Wizardパネルインターフェイス実装 "


    '------------------------------------------------------
    'デバイス管理情報コレクション更新時発生イベント
    '引数　通常
    '機能　なし
    '戻値　なし
    '------------------------------------------------------
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    '------------------------------------------------------
    'ASデバイスパスワード変更ボタンクリック
    '引数　通常
    '機能　なし
    '戻値　なし
    '------------------------------------------------------
    Private Sub btnChangePassword_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePassword_AcsD.Click

        ' Opens the password dialog for every highlighted device, marked or not, and stores the
        ' new admin password and OpenApi credentials. Unlike marking, it does not copy back the
        ' save-password flag, and apply-to-others overwrites every remaining highlighted device,
        ' including those with a saved password.
        Dim selectedList As New Specialized.StringCollection
        Dim isApplyOther As Boolean = False                     'パスワード変更ダイアログで今回の設定を他デバイスにも適用するかどうか
        Dim unSetPasswordDeviceManagementInfoCount As Integer

        For Each show As ListViewItem In ltvDeviceList.SelectedItems
            selectedList.Add(Convert.ToString(show.Tag))
        Next

        ' A scratch holder for the credentials that are applied to the remaining devices once
        ' apply-to-others is chosen.
        Dim buf As New CDeviceManagementInfo

        Dim unselectedCount As Integer = 0
        ' Starts at the number of highlighted rows and drops by one per dialog, so the last dialog
        ' does not offer apply-to-others. Example: with 2 rows highlighted, the first dialog sees
        ' 1 and offers it, and the second sees 0.
        unselectedCount = Me.ltvDeviceList.SelectedItems.Count()

        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            '選択デバイスであればパスワードを変更する
            If selectedList.Contains(deviceManagementInfo.HostAddress) Then
                If isApplyOther = False Then
                    'パスワードを変更する
                    'パスワード再設定デバイス以外を選択した時は残りのパスワード再設定対象デバイス数を更新
                    unselectedCount = unselectedCount - 1

                    Using f As New FAdminPassword
                        With f
                            ' Only this dialog receives the page's help namespace and keyword.
                            .HelpProvider1.HelpNamespace = m_HelpNamespace
                            .HelpProvider1.SetHelpKeyword(f, m_HelpKeyword)
                        End With

                        f.TargetDeviceManagementInfo = deviceManagementInfo
                        If unselectedCount > 0 Then
                            '自身以外に対象が残っている 
                            f.EnalbeApplyOtherMfp = True
                        Else
                            f.EnalbeApplyOtherMfp = False
                        End If
                        Dim ret As DialogResult = f.ShowDialog(Me)

                        '0520 ADD
                        If ret = Windows.Forms.DialogResult.Cancel Then
                            ' On Cancel, this device and all later ones keep their previous
                            ' credentials, while earlier devices keep the values already entered.
                            Exit For
                        End If

                        '0606 ADD
                        deviceManagementInfo.AdminInfo.Password = f.TargetDeviceManagementInfo.AdminInfo.Password
                        deviceManagementInfo.OpenApiInfo.OpenApiUserName = f.TargetDeviceManagementInfo.OpenApiInfo.OpenApiUserName
                        deviceManagementInfo.OpenApiInfo.OpenApiPassword = f.TargetDeviceManagementInfo.OpenApiInfo.OpenApiPassword
                        isApplyOther = f.ApplyOther
                        If isApplyOther = True Then
                            buf.AdminInfo.Password = deviceManagementInfo.AdminInfo.Password
                            buf.OpenApiInfo.OpenApiUserName = deviceManagementInfo.OpenApiInfo.OpenApiUserName
                            buf.OpenApiInfo.OpenApiPassword = deviceManagementInfo.OpenApiInfo.OpenApiPassword
                        End If
                    End Using
                Else
                    If isApplyOther = True Then
                        deviceManagementInfo.AdminInfo.Password = buf.AdminInfo.Password
                        deviceManagementInfo.OpenApiInfo.OpenApiUserName = buf.OpenApiInfo.OpenApiUserName
                        deviceManagementInfo.OpenApiInfo.OpenApiPassword = buf.OpenApiInfo.OpenApiPassword
                    End If
                End If
            End If
        Next
        ' No marks change here; the call refreshes the labels, counts and button states.
        updateSelectedLabel()
    End Sub

    Private Sub ctmDeviceList_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDeviceList.Popup
        ' The menu items copy the buttons' enabled states each time the menu opens, and their
        ' clicks go through PerformClick, so all the logic lives in the button handlers.
        Me.ctmSelect.Enabled = Me.btnSelect_Acs.Enabled
        Me.ctmUnselect.Enabled = Me.btnUnselect_Acs.Enabled
        Me.ctmChangePassword.Enabled = Me.btnChangePassword_AcsD.Enabled
    End Sub

    Private Sub ctmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSelect.Click
        btnSelect_Acs.PerformClick()
    End Sub

    Private Sub ctmUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUnselect.Click
        btnUnselect_Acs.PerformClick()
    End Sub

    Private Sub ctmChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmChangePassword.Click
        btnChangePassword_AcsD.PerformClick()
    End Sub

    'イベントの受け口
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    ''' <summary>
    ''' Declared to satisfy IWizardPanel.
    ''' </summary>
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent


#End Region

End Class
End Namespace
