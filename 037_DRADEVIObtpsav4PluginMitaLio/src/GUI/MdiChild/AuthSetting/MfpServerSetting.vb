' Shows the external authentication server list and the function-limit checklist of one device,
' and lets the user edit, delete or make default a server entry. Changes go into the working data
' in m_DeviceInfo.DeviceData and are compared with the baseline copy in DeviceDataB02. Equal
' content restores the baseline edit flag, differing content sets Modified, Appended, Deleted or
' NotRegistered flags, and RollbackOrijin resets rows from the baseline when only untracked
' differences remain. List rows carry their zero-based list position in Tag, so GetObject,
' SelectedObject and ChangeDefault assume the list view shows the servers in list order. Each edit
' action ends by refreshing the buttons, running RollbackOrijin and calling UpdateTree.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AuthSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.AuthServer
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility

Namespace GUI.MdiChild.AuthSetting
''' <summary>
''' 認証設定）機能制限(外部認証サーバ設定)の表示クラス
''' </summary>
''' <remarks></remarks>
Public Class MfpServerSetting
    Inherits AbstractMfpView

#Region "定数(プロパティで公開)"
    Private Const IMAGE_INDEX_REGISTED = 0
    Private Const IMAGE_INDEX_DELETE = 1
    Private Const IMAGE_INDEX_NO_ENTRY = 2

#End Region

#Region "変数"
    ''' <summary>
    ''' Default server number as text, read from DefaultServer by DispListView and moved by
    ''' ChangeDefault; GetItemData, SetButtonsEnabled and the delete and edit handlers compare rows
    ''' against it, so it must change together with DefaultServer.
    ''' </summary>
    Dim myDefaultNumber As String

#End Region

#Region "インスタンス"
    ''' <summary>共通メッセージボックスクラス</summary>
    Private myMessageBox As CMessageBox

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' The base constructor receives the three data objects, then the designer controls are
    ''' created, and only then does myInit attach handlers to lstTitle and clbFunctionPermission, so
    ''' these three calls must stay in this order.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DeviceInfo As CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
        myInit()

    End Sub
#End Region

#Region "メンバメソッド"

#Region "初期化関連"

    ''' <summary>
    ''' メンバの初期化を行う
    ''' </summary>
    Private Sub myInit()

        ' The message box takes its title from the parameter object; in this class it is used only
        ' for the delete confirmation.
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)

        'コントロールをスタイルクラスに登録
        CFormUtility.SetControlStyle(Me, ToolTip1)

        'コントロールをコンテキストメニュークラスに登録
        CFormUtility.SetResourceContext(Me, EditContextMenu)

        '一覧初期化
        InitListView()

        '一覧操作関連
        AddHandler lstTitle.MouseUp, AddressOf lstTitle_MouseUp
        ' Selection changes made by key or mouse run SetButtonsEnabled, keeping buttons and menus
        ' in step with the rows chosen.
        AddHandler lstTitle.KeyUp, AddressOf lstTitle_KeyUp
        ' A double-click acts like the edit button.
        AddHandler lstTitle.DoubleClick, AddressOf lstTitle_DoubleClick

        ' チェックリストデータ変更イベント
        AddHandler clbFunctionPermission.DataChanged, AddressOf clbFunctionPermission_DataChanged
    End Sub

    ''' <summary>
    ''' ListViewの項目を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()

        'ListViewをスタイルクラスに登録
        CFormUtility.SetListViewStyle(Me.lstTitle, Me.EditContextMenu, Me.ctlIconList.Items, True)

        ' Columns come from DomainNameListColumn; DispListView and DispListViewItem walk the same
        ' collection, so its order and ColumnVisible flags decide which GetItemData item fills
        ' each sub-item.
        CAuthServerSetting.ResetListColumns(m_ParameterInfo.DomainNameListColumn, Me.lstTitle)
    End Sub

    ''' <summary>
    ''' 一覧表示データを返す
    ''' </summary>
    ''' <param name="objAuthenticationServerInfo">データ格納オブジェクト</param>
    ''' <param name="intItemNo">表示項目番号</param>
    ''' <returns>表示データ</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, _
                                 ByVal intItemNo As Integer) As String

        ' intItemNo is the ItemNo of a column entry, not its position: 0 gives the status text
        ' from EditFlag, 1 the number, 2 the server name, 3 the server type name, and any other
        ' value an empty cell.
        Select Case intItemNo
            Case 0 : Return m_ParameterInfo.GetStatusMessage(objAuthenticationServerInfo.EditFlag)
            Case 1
                ' Index is zero-padded to two characters and then gets one more character, so the
                ' number column stays three wide: Index "3" that is the default and an entry gives
                ' "03*", and every other case gives "03 ".
                Dim strText As String = objAuthenticationServerInfo.Index.PadLeft(2, "0"c)

                ' A default row that is not an entry gets no star, so the mark shows only where
                ' the default points at a row holding data.
                If objAuthenticationServerInfo.IsDefault(myDefaultNumber) Then
                    If objAuthenticationServerInfo.IsEntry() Then
                        strText &= "*"
                    Else
                        strText &= Space(1)
                    End If
                Else
                    strText &= Space(1)
                End If

                Return strText
            Case 2 : Return m_ParameterInfo.GetServerName(objAuthenticationServerInfo)
            Case 3 : Return m_ParameterInfo.GetServerTypeName(objAuthenticationServerInfo)
            Case Else : Return ""
        End Select
    End Function
#End Region

#Region "リストビュー操作関連"

    ''' <summary>
    ''' アクセスレベルチェックリストに表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispCheckList()

        '認証機能詳細設定オブジェクト
        Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

        ' The eight keys here must match the ones GetCheckList reads back, since both methods map
        ' the same eight FunctionLimit flags; BeginUpdate and EndUpdate bracket them as one
        ' update.
        Me.clbFunctionPermission.BeginUpdate()
        Me.clbFunctionPermission.SetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
        Me.clbFunctionPermission.SetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
        Me.clbFunctionPermission.SetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
        Me.clbFunctionPermission.SetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
        Me.clbFunctionPermission.SetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
        Me.clbFunctionPermission.SetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
        Me.clbFunctionPermission.SetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
        Me.clbFunctionPermission.SetData("ListColumn_ScanAddressManualInput", objFunctionLimit.IsEnableAddressManualInput)
        Me.clbFunctionPermission.EndUpdate()
        objFunctionLimit = Nothing

        ' 外部ユーザ使用許可設定表示／非表示
        pnlEnableSetting.Visible = m_ParameterInfo.DoUserSetting(Me.m_DeviceInfo.DeviceData.Authentication.AuthSetting)

    End Sub


    ''' <summary>
    ''' アクセスレベルチェックリストのチェック状態を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetCheckList()

        '認証機能詳細設定オブジェクト
        Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

        ' Mirrors DispCheckList key for key in the reverse direction;
        ' clbFunctionPermission_DataChanged runs this before comparing the FunctionLimit with the
        ' baseline.
        Me.clbFunctionPermission.GetData("ListColumn_CopyEnabled", objFunctionLimit.IsEnableCopy)
        Me.clbFunctionPermission.GetData("ListColumn_ScanEnabled", objFunctionLimit.IsEnableScan)
        Me.clbFunctionPermission.GetData("ListColumn_FaxEnabled", objFunctionLimit.IsEnableFaxSend)
        Me.clbFunctionPermission.GetData("ListColumn_BoxEnabled", objFunctionLimit.IsEnableBox)
        Me.clbFunctionPermission.GetData("ListColumn_PrintEnabled", objFunctionLimit.IsEnablePrint)
        Me.clbFunctionPermission.GetData("ListColumn_PrinterSendEnabled", objFunctionLimit.IsEnablePrintSend)
        Me.clbFunctionPermission.GetData("ListColumn_ScanToUSBSendEnabled", objFunctionLimit.IsEnableScanToUsb)
        Me.clbFunctionPermission.GetData("ListColumn_ScanAddressManualInput", objFunctionLimit.IsEnableAddressManualInput)
        objFunctionLimit = Nothing
    End Sub
    ''' <summary>
    ''' 一覧表示を行う
    ''' </summary>
    Private Sub DispListView()
        '表示カーソル（砂時計）
        Me.Cursor = Cursors.WaitCursor

        '初期表示デフォルト番号取得
        myDefaultNumber = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer

        ' Rebuilds every row from the working server list, not from the baseline.
        With lstTitle
            .BeginUpdate()
            .Items.Clear()
            ' No sorter is set, so rows stay in list order; ChangeDefault picks lstTitle.Items by
            ' the same position it counts in the data list.
            .ListViewItemSorter = Nothing

            For Each objAuthenticationServerInfo As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                ' Column 0 is always the status text, whatever the first DomainNameListColumn
                ' entry says, and its visibility is not checked.
                With .Items.Add(GetItemData(objAuthenticationServerInfo, 0), UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo))

                    ' Starting at 1 skips that first entry; only visible columns add a sub-item,
                    ' so sub-item positions count visible columns only.
                    For intItemIndex As Integer = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                        If m_ParameterInfo.DomainNameListColumn.Item(intItemIndex).ColumnVisible Then
                            .SubItems.Add(GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn.Item(intItemIndex).ItemNo))
                        End If
                    Next

                    ' Tag holds the zero-based list position derived from the server number: Index
                    ' "03" gives Tag 2, which GetObject then uses to index
                    ' AuthenticationServerInfoList.
                    .Tag = CInt(objAuthenticationServerInfo.Index) - 1

                End With
            Next

            .EndUpdate()

            '1件目のデータを選択状態にする
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                ' The items were just cleared, so nothing is selected here and the first row
                ' becomes selected whenever the list has any rows.
                .Items(0).Selected = True
            End If
        End With

        ' ボタンの表示を制御する
        SetButtonsEnabled()

        'カーソルを戻す
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' アクセスレベル一覧表示を行う
    ''' </summary>
    ''' <paramname="objListViewItem">リストビュー</paramname>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim intItemIndex As Integer
        Dim intSubItemIndex As Integer
        ' The row's Tag leads back to its data object, so the cells are refreshed in place without
        ' rebuilding the list.
        Dim objAuthenticationServerInfo As CAuthenticationServerInfo = GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem
            .ImageIndex = UCtlIconListAuth.GetImageIndex(objAuthenticationServerInfo)

            With .SubItems
                ' Sub-item 0 is the item's own text, which holds the status column.
                intSubItemIndex = 0
                .Item(intSubItemIndex).Text = GetItemData(objAuthenticationServerInfo, 0)

                For intItemIndex = 1 To m_ParameterInfo.DomainNameListColumn.Count - 1
                    If m_ParameterInfo.DomainNameListColumn.Item(intItemIndex).ColumnVisible Then
                        ' The sub-item index advances only for visible columns, matching how
                        ' DispListView added them; if column visibility changed after the rows
                        ' were built, the positions would no longer line up.
                        intSubItemIndex += 1
                        .Item(intSubItemIndex).Text = GetItemData(objAuthenticationServerInfo, m_ParameterInfo.DomainNameListColumn.Item(intItemIndex).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' インデックスから対象のオブジェクトを取得する
    ''' </summary>
    ''' <paramname="intObjectIndex">対象のインデックス</paramname>
    ''' <returns>CAuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Default Friend Property [GetObject](ByVal intObjectIndex As Integer) _
                                            As CAuthenticationServerInfo
        Get
            ' Default property indexed by zero-based list position; both accessors act on the
            ' working DeviceData list, never on the DeviceDataB02 baseline.
            Return m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As CAuthenticationServerInfo)
            ' The setter replaces the whole entry; DialogToObject uses it to store the edited
            ' value.
            m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' リストビュー要素から対象のオブジェクトのインデックスを取得する
    ''' </summary>
    ''' <paramname="intListViewItem">リストビューインデックス</paramname>
    ''' <returns>オブジェクトインデックス</returns>
    ''' <remarks></remarks>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        ' Reads back the list position that DispListView stored in Tag.
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' リストビューからオブジェクトを返す
    ''' </summary>
    ''' <paramname="intSelectedIndex">選択位置</paramname>
    ''' <returns>CAuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CAuthenticationServerInfo
        ' Returns Nothing when no row is selected; intSelectedIndex counts among the selected
        ' rows, not the whole list.
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)

        If intObjectIndex < 0 Then
            Return Nothing
        End If

        Return GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' リストビューから選択位置を返す
    ''' </summary>
    ''' <paramname="intSelectedIndex">選択位置</paramname>
    ''' <returns>オブジェクトインデックス</returns>
    ''' <remarks></remarks>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        ' -1 means no selection; otherwise intSelectedIndex must be below SelectedItems.Count.
        If lstTitle.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(lstTitle.SelectedItems(intSelectedIndex))
    End Function
#End Region

#End Region

#Region "イベント"

#Region "フォームのイベント"

    Private Sub MfpTitleSetting_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

#End Region

#Region "ロードイベント"

    ''' <summary>ロード処理</summary>
    ''' <paramname="sender">コントロール</paramname>
    ''' <paramname="e">イベント引数</paramname>
    Private Sub MfpTitleSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '一覧表示
        DispListView()

        'チェックリスト表示
        DispCheckList()

    End Sub

#End Region

#Region "ボタンEnable設定処理"

    ''' <summary>
    ''' ボタンのEnabled状態を制御する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonsEnabled()

        ' The actions follow the selection size: with none selected, all three are disabled; with
        ' one selected, that row decides; with several selected, only delete can be enabled.
        Select Case lstTitle.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultSettingButton(False)
            Case 1
                Dim objAuthenticationSn As CAuthenticationServerInfo = SelectedObject(0)
                ' 選択状態のキーがデフォルト番号で、内容が登録済みではない場合ボタンをEnabledにする
                SetEnabledEditButton(True)
                ' Making a row the default is offered only when it is not already the default and
                ' holds an entry; And evaluates both sides.
                SetEnabledDefaultSettingButton(Not objAuthenticationSn.IsDefault(myDefaultNumber) And _
                                                        objAuthenticationSn.IsEntry)
                ' Delete follows IsExist rather than IsEntry.
                If objAuthenticationSn.IsExist() Then
                    SetEnabledDeleteButton(True)
                Else
                    SetEnabledDeleteButton(False)
                End If
                objAuthenticationSn = Nothing
            Case Else
                Dim intDataExistFlag As CParameterInfo.DataExistStatus
                Dim bolDataChanged As Boolean
                Dim bolDeleted As Boolean

                ' Only bolDeleted is used here, and delete is enabled only when it is False; the
                ' other two outputs are ignored.
                GetSelectedRowStatus(intDataExistFlag, bolDataChanged, bolDeleted)

                ' データが無い項目については、消去ボタンを押せるようにする
                SetEnabledDeleteButton(Not bolDeleted)

                SetEnabledEditButton(False)
                SetEnabledDefaultSettingButton(False)
        End Select
    End Sub

    ''' <summary>
    ''' Summarizes the selected rows for the multi-selection case by counting entries, existing rows
    ''' and deleted rows.
    ''' </summary>
    Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
        'データが存在する行を特定するためにカウントしておく
        Dim intExistCount As Integer = 0
        Dim intEdited As Integer = 0
        Dim intDeleted As Integer = 0

        For intSelectedIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1
            Dim objPlan As CAuthenticationServerInfo = SelectedObject(intSelectedIndex)

            If objPlan.IsEntry() Then
                intEdited += 1
            End If

            If objPlan.IsExist() Then
                intExistCount += 1
            End If

            If objPlan.IsDeleted() Then
                intDeleted += 1
            End If

            objPlan = Nothing
        Next

        ' objDataExist reports whether at least one selected row exists.
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If

        ' The line compares intEdited with the selection count and then compares that result with
        ' True, so bolAllEdited is True only when every selected row is an entry.
        If intEdited = lstTitle.SelectedItems.Count = True Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If

        ' bolDeleted is True when no selected row exists or when at least one is deleted: with
        ' three rows selected, two existing and one deleted, it is True and delete is disabled;
        ' with two existing and none deleted, it is False.
        If intExistCount > 0 Then
            If intDeleted > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        Else
            bolDeleted = True
        End If

    End Sub

#Region "編集ボタン"

    ''' <summary>
    ''' 数値編集ボタンを表示する
    ''' </summary>
    ''' <paramname="blnEnabled">True:表示/非表示</paramname>
    ''' <remarks>データが存在している場合はEnabledをTrueにする</remarks>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        ' Each enabler drives three controls together: the list button, the matching context-menu
        ' item and the main view's edit menu item.
        Me.btnEdit_AcsD.Enabled = blnEnabled
        Me.ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub
#End Region

#Region "消去ボタン"

    ''' <summary>
    ''' 消去ボタンを表示する
    ''' </summary>
    ''' <paramname="bEnabled">True:表示/非表示</paramname>
    ''' <remarks>データが存在している場合はEnabledをTrueにする</remarks>
    Private Sub SetEnabledDeleteButton(ByVal bEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = bEnabled
        Me.ctmDelete.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = bEnabled
    End Sub
#End Region


#Region "既定に戻すボタン"

    ''' <summary>
    ''' 既定に戻すボタンを表示する
    ''' </summary>
    ''' <paramname="bEnabled">True:表示/非表示</paramname>
    ''' <remarks>データが存在している場合はEnabledをTrueにする</remarks>
    Private Sub SetEnabledDefaultSettingButton(ByVal bEnabled As Boolean)
        ' Same three-control pattern for the make-default action.
        Me.btnDefaultSetting_Acs.Enabled = bEnabled
        Me.ctmDefaultSetting.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditSetDefault.Enabled = bEnabled
    End Sub
#End Region

#End Region

#Region "リストビュー関連のEnableを切り分けるイベント"

    ''' <summary>
    ''' 一覧ダブルクリック時
    ''' </summary>
    ''' <paramname="sender">イベント発生元コントロール</paramname>
    ''' <paramname="e">イベントデータ</paramname>
    ''' <remarks></remarks>
    Private Sub lstTitle_DoubleClick(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)

        ' PerformClick raises Click only when the button can be selected, so a double-click edits
        ' only when SetButtonsEnabled has enabled the edit button.
        btnEdit_AcsD.PerformClick()
        ' Refreshing here covers the path where the mode dialog is cancelled and
        ' btnEdit_AcsD_Click returns before its own refresh.
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' 一覧でキーが押された時のイベントを制御する
    ''' </summary>
    ''' <paramname="sender">イベント発生元オブジェクト</paramname>
    ''' <paramname="e">イベント情報</paramname>
    ''' <remarks></remarks>
    Private Sub lstTitle_KeyUp(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' 一覧でマウスが離れた時のイベントを制御する
    ''' </summary>
    ''' <paramname="sender">イベント発生元オブジェクト</paramname>
    ''' <paramname="e">イベント情報</paramname>
    ''' <remarks></remarks>
    Private Sub lstTitle_MouseUp(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region


#Region "チェックリストイベント"

    ''' <summary>
    ''' チェックリストデータ変更時
    ''' </summary>
    Private Sub clbFunctionPermission_DataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The checklist is copied into the working FunctionLimit first, so the comparison below
        ' sees the new check state.
        GetCheckList()

        Dim objFunctionLimitB02 As CFunctionLimit = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit
        Dim objFunctionLimit As CFunctionLimit = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit

        ' ModifyFlag is recomputed against the baseline each time, so ticking a box back to its
        ' original state clears the flag again.
        If objFunctionLimit.Equals(objFunctionLimitB02) Then
            objFunctionLimit.ModifyFlag = False
        Else
            objFunctionLimit.ModifyFlag = True
        End If

        ' Refreshes the tree with the new state; every caller in this class passes the same two
        ' False arguments.
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

    End Sub

#End Region

#End Region

#Region "コントロールのイベント"

    ''' <summary>
    '''編集 本文編集
    ''' </summary>
    ''' <paramname="sender">イベント発生元オブジェクト</paramname>
    ''' <paramname="e">イベント情報</paramname>
    ''' <remarks></remarks>
    Private Sub ctmEdit_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Context-menu items forward to the list buttons, so they share the buttons' handlers and
        ' enabled rules.
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' 編集 本文消去
    ''' </summary>
    ''' <paramname="sender">イベント発生元オブジェクト</paramname>
    ''' <paramname="e">イベント情報</paramname>
    ''' <remarks></remarks>
    Private Sub ctmDelete_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' 編集 既定設定
    ''' </summary>
    ''' <paramname="sender">イベント発生元オブジェクト</paramname>
    ''' <paramname="e">イベント情報</paramname>
    ''' <remarks></remarks>
    Private Sub ctmDefaultSetting_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles ctmDefaultSetting.Click
        btnDefaultSetting_Acs.PerformClick()

    End Sub

    '一覧上の消去ボタン
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        ' Nothing changes unless the user confirms with Yes.
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = Windows.Forms.DialogResult.Yes Then
            For SelectedIndex As Integer = 0 To lstTitle.SelectedItems.Count - 1
                Dim objAuthenticationSn As CAuthenticationServerInfo = SelectedObject(SelectedIndex)

                ' Registered and Modified rows become Deleted; Appended, OnError and
                ' OnErrorDuplicate rows fall back to NotRegistered; any other flag, such as
                ' Deleted or NotRegistered, stays as it is.
                Select Case objAuthenticationSn.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified
                        objAuthenticationSn.EditFlag = EEditFlag.Deleted
                    Case EEditFlag.Appended
                        objAuthenticationSn.EditFlag = EEditFlag.NotRegistered
                    Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                        objAuthenticationSn.EditFlag = EEditFlag.NotRegistered
                    Case Else
                        'なにもしない
                End Select

                ' The flag is changed first, so ChangeDefault looks for a new default among the
                ' rows in their new state; if it picks a later selected row, that row's own turn
                ' in the loop can move the default again.
                If objAuthenticationSn.IsDefault(myDefaultNumber) Then
                    ChangeDefault()
                End If

                objAuthenticationSn.SetDefault()
                objAuthenticationSn = Nothing

                ' The selected row is redrawn from its updated object; the selection itself does
                ' not change during this loop.
                DispListViewItem(lstTitle.SelectedItems(SelectedIndex))
            Next

            SetButtonsEnabled()

            ' RollbackOrijin runs once after every selected row is flagged, so the whole list is
            ' compared with the baseline at once.
            RollbackOrijin()
            lstTitle.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End If
    End Sub

    ''' <summary>
    ''' 一覧でデフォルトなっているサーバーの登録がすべて削除されているが、デフォルトの場合実行する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeDefault()
        ' intIndex counts data rows in step with lstTitle.Items, which holds because DispListView
        ' adds one row per server in list order.
        Dim intIndex As Integer = 0

        'データが存在する行を特定するためにカウントしておく
        For Each objAuthenticationSn As CAuthenticationServerInfo In m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
            With objAuthenticationSn
                ' The first row holding an entry becomes the default; its Index text is stored
                ' unchanged in both DefaultServer and myDefaultNumber, and only that row is
                ' redrawn so that it gains its star.
                If .IsEntry Then
                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = .Index
                    myDefaultNumber = .Index
                    DispListViewItem(lstTitle.Items(intIndex))
                    Exit Sub
                End If
            End With

            intIndex += 1
        Next

        ' With no entry anywhere, the default falls back to server "1".
        m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer = "1"
        myDefaultNumber = "1"
    End Sub

    '一覧上の既定設定ボタン
    Private Sub btnDefaultSetting_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultSetting_Acs.Click
        ' The list position of the first selected row is kept so the same row can be selected
        ' again after DispListView rebuilds the list; this action is enabled only with exactly one
        ' row selected.
        Dim intSelectedIndex As Integer = lstTitle.SelectedIndices.Item(0)
        ' B02 holds the baseline server settings; the working settings are changed and compared
        ' against them.
        Dim objServerSettingB02 As CServerSetting = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting
        Dim objServerSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

        ' The number is read from the selected server, whatever the column layout: "03" gives 3,
        ' and DefaultServer becomes "3".
        objServerSetting.DefaultServer = CInt(Me.SelectedObject(0).Index).ToString

        ' DefaultServerModifyFlag marks the default as changed only while its text differs from
        ' the baseline, so choosing the original default again clears it.
        If objServerSetting.DefaultServer.Equals(objServerSettingB02.DefaultServer) Then
            objServerSetting.DefaultServerModifyFlag = False
        Else
            objServerSetting.DefaultServerModifyFlag = True
        End If

        '編集フラグの更新
        SetServerSettingListEditFlag(objServerSetting, objServerSettingB02)

        '再表示
        DispListView()

        ' DispListView always selects the first row, so that selection is cleared and the saved
        ' position is selected again before the buttons are refreshed.
        lstTitle.SelectedItems.Clear()
        lstTitle.Items.Item(intSelectedIndex).Selected = True

        SetButtonsEnabled()

        RollbackOrijin()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' Adjusts row edit flags after the default server moves, by comparing the zero-based positions
    ''' of the old (baseline) and new default; DefaultServerNumber minus one gives the position, so
    ''' old default 1 and new default 3 give positions 0 and 2.
    ''' </summary>
    Private Sub SetServerSettingListEditFlag(ByVal objServerSetting As CServerSetting, ByVal objOriginalServerSetting As CServerSetting)
        Dim blnDefaultServerModifyFlag As Boolean = objServerSetting.DefaultServerModifyFlag

        Dim intDefaultendPriorityIndex As Integer = objOriginalServerSetting.DefaultServerNumber - 1
        Dim intDefaultStartPriorityIndex As Integer = objServerSetting.DefaultServerNumber - 1

        For intIndex As Integer = 0 To objServerSetting.AuthenticationServerInfoList.Count - 1
            With objServerSetting.AuthenticationServerInfoList(intIndex)
                ' Appended rows are left alone, as are rows with any flag not listed.
                Select Case .EditFlag
                    Case EEditFlag.Appended
                    Case EEditFlag.Modified
                        ' A Modified row at either default position becomes Registered.
                        If (intIndex = intDefaultStartPriorityIndex) Or (intIndex = intDefaultendPriorityIndex) Then
                            .EditFlag = EEditFlag.Registered
                        End If
                    Case EEditFlag.Registered
                        ' When both positions are equal, any Registered row whose content equals
                        ' its baseline becomes Modified; otherwise this happens only to rows at
                        ' neither position. With positions 0 and 2, a Registered row at 1 that
                        ' equals its baseline becomes Modified, while Registered rows at 0 and 2
                        ' keep their flag.
                        If intDefaultStartPriorityIndex = intDefaultendPriorityIndex Then
                            If objServerSetting.AuthenticationServerInfoList(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList(intIndex)) Then
                                .EditFlag = EEditFlag.Modified
                            End If
                        ElseIf Not intIndex = intDefaultStartPriorityIndex And Not intIndex = intDefaultendPriorityIndex Then
                            If objServerSetting.AuthenticationServerInfoList(intIndex).Equals(objOriginalServerSetting.AuthenticationServerInfoList(intIndex)) Then
                                .EditFlag = EEditFlag.Modified
                            End If
                        End If
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Reads the baseline entry at the same position; callers rely on the working and baseline
    ''' lists having matching order.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CAuthenticationServerInfo
        Return m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)
    End Function

    '一覧上の編集ボタン
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        ' Edits the first selected row; the button is enabled only for a single selection.
        Dim intData As Integer = SelectedObjectIndex(0)

        Dim frmselectMode As New FSelectMode(m_ParameterInfo, m_DeviceInfo)

        ' For a Deleted or NotRegistered row, the user first picks the server type in the mode
        ' dialog, preset to "ActiveDirectory"; other rows keep their current ServerType.
        Select Case GetObject(intData).EditFlag
            Case EEditFlag.Deleted, EEditFlag.NotRegistered

                Try
                    frmselectMode.AuthServerType = "ActiveDirectory"

                    ' Cancelling returns at once, skipping the button refresh, RollbackOrijin and
                    ' UpdateTree at the end of this handler.
                    If frmselectMode.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        frmselectMode.Dispose()
                        Exit Sub
                    End If

                    ' The chosen type is written into the working row before the edit form opens,
                    ' so CreateForm, SetData and GetData all dispatch on it.
                    GetObject(intData).ServerType = frmselectMode.AuthServerType
                Finally

                End Try

            Case Else

        End Select


        ' CreateForm and SetData dispatch on the same type string, so the form created here is the
        ' one SetData casts to.
        Dim objFrm As Object = CreateForm(GetObject(intData).ServerType)

        SetData(GetObject(intData).ServerType, objFrm, intData)

        With CType(objFrm, Form)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim intDefaultServerIndex As Integer
                Dim intIndex As Integer

                '変更を反映（全てのプロパティが対象）
                GetData(GetObject(intData).ServerType, objFrm, intData)

                ' Checks the current default after the edit: myDefaultNumber "2" gives position 1;
                ' "0" gives -1, which is read as position 0 and always triggers ChangeDefault.
                intDefaultServerIndex = CInt(myDefaultNumber) - 1

                If intDefaultServerIndex < 0 Then
                    intIndex = 0
                Else
                    intIndex = intDefaultServerIndex
                End If

                ' If the default row holds no entry, ChangeDefault moves the default to the first
                ' row that does.
                If Not GetObject(intIndex).IsEntry Or intDefaultServerIndex < 0 Then
                    ChangeDefault()
                End If

                ' Only the edited row is redrawn here; ChangeDefault redraws the new default row
                ' itself.
                DispListViewItem(lstTitle.SelectedItems(0))

            End If


        End With

        ' From here on, the same cleanup runs whether the edit form returned OK or not.
        SetButtonsEnabled()
        ' Both dialogs are disposed here; the edit form is disposed through its Form type.
        CType(objFrm, Form).Dispose()
        objFrm = Nothing

        frmselectMode.Dispose()
        frmselectMode = Nothing

        RollbackOrijin()
        lstTitle.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
    End Sub

    ''' <summary>
    ''' サーバーセッティングタイプに応じたフォームを生成し返す
    ''' </summary>
    ''' <paramname="strServerType">サーバーセッティングタイプ</paramname>
    ''' <returns>object</returns>
    ''' <remarks></remarks>
    Private Function CreateForm(ByVal strServerType As String) As Object
        ' Maps the server type text to its edit form; any other text returns Nothing.
        Dim objFrm As Object = Nothing

        Select Case strServerType
            Case "ActiveDirectory"
                objFrm = New FEditActiveDirectory(m_ParameterInfo, m_DeviceInfo)
            Case "Ntlm"
                objFrm = New FEditNTLMv1(m_ParameterInfo, m_DeviceInfo)
            Case "Ntlmv2"
                objFrm = New FEditNTLMv2(m_ParameterInfo, m_DeviceInfo)
            Case "Nds"
                objFrm = New FEditNDS(m_ParameterInfo, m_DeviceInfo)
            Case "Ldap"
                objFrm = New FEditLDAP(m_ParameterInfo, m_DeviceInfo)
            Case "NdsOverTcpIp"
                objFrm = New FEditNDSoverTcpip(m_ParameterInfo, m_DeviceInfo)
        End Select

        Return objFrm
    End Function

    ''' <summary>
    ''' モード選択画面から編集画面に表示
    ''' </summary>
    ''' <paramname="strServerType"></paramname>
    ''' <paramname="frm"></paramname>
    ''' <paramname="intObjectIndex"></paramname>
    ''' <remarks></remarks>
    Private Sub SetData(ByVal strServerType As String, _
                        ByVal frm As Object, _
                        ByVal intObjectIndex As Integer)
        ' The form receives Copy() results of the working row and of the baseline row at the same
        ' position; the working list is written only by GetData, after OK. A type with no case
        ' sets nothing.
        Select Case strServerType
            Case "ActiveDirectory"
                With CType(frm, FEditActiveDirectory)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case "Ntlm"
                With CType(frm, FEditNTLMv1)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case "Ntlmv2"
                With CType(frm, FEditNTLMv2)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case "Nds"
                With CType(frm, FEditNDS)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case "Ldap"
                With CType(frm, FEditLDAP)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case "NdsOverTcpIp"
                With CType(frm, FEditNDSoverTcpip)
                    .EditAuthenticationServerInfo = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                    .OriginalAuthenticationServerInfo = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intObjectIndex).Copy()
                End With
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' 編集画面からモード選択画面に表示
    ''' </summary>
    ''' <paramname="strServerType"></paramname>
    ''' <paramname="frm"></paramname>
    ''' <paramname="intObjectIndex"></paramname>
    ''' <remarks></remarks>
    Private Sub GetData(ByVal strServerType As String, _
                        ByVal frm As Object, _
                        ByVal intObjectIndex As Integer)
        ' Reads the edited value back from the form of the same type and hands it to
        ' DialogToObject; an unknown type leaves the row unchanged.
        Select Case strServerType
            Case "ActiveDirectory"
                With CType(frm, FEditActiveDirectory)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ntlm"
                With CType(frm, FEditNTLMv1)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ntlmv2"
                With CType(frm, FEditNTLMv2)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Nds"
                With CType(frm, FEditNDS)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "Ldap"
                With CType(frm, FEditLDAP)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case "NdsOverTcpIp"
                With CType(frm, FEditNDSoverTcpip)
                    DialogToObject(.EditAuthenticationServerInfo, intObjectIndex)
                End With
            Case Else
                'なにもしない
        End Select
    End Sub

    ''' <summary>
    ''' 編集画面の値をオブジェクトに戻す
    ''' </summary>
    ''' <paramname="objAuthenticationServerInfo"></paramname>
    ''' <paramname="intObjectIndex"></paramname>
    ''' <remarks></remarks>
    Private Sub DialogToObject(ByRef objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intObjectIndex As Integer)
        ' The new edit flag is decided from the baseline row, not from the working row's current
        ' flag.
        Dim intEditFlag As EEditFlag = GetOriginalInfo(intObjectIndex).EditFlag

        ' If the edited value equals the baseline, the baseline flag is restored, so an edit that
        ' undoes earlier changes clears the row's pending state.
        If objAuthenticationServerInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
            objAuthenticationServerInfo.EditFlag = intEditFlag
            Me.GetObject(intObjectIndex) = objAuthenticationServerInfo
            Exit Sub
        End If

        ' Otherwise a baseline Modified row becomes Registered and a baseline NotRegistered row
        ' becomes Appended, so filling in an empty slot gives Appended; for any other baseline
        ' flag, the edited value keeps the flag it carries.
        Select Case intEditFlag
            Case EEditFlag.Modified
                objAuthenticationServerInfo.EditFlag = EEditFlag.Registered

            Case EEditFlag.NotRegistered
                objAuthenticationServerInfo.EditFlag = EEditFlag.Appended
        End Select

        ' The edited object replaces the working entry through the GetObject setter.
        Me.GetObject(intObjectIndex) = objAuthenticationServerInfo
    End Sub

#End Region

    ''' <summary>
    ''' 編集前の値に戻す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RollbackOrijin() As Boolean
        ' Compares the working server settings with the baseline and returns True at the first
        ' tracked difference, in which case nothing is reset.
        Dim objServerSetting As CServerSetting = m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

        ' A changed function limit or ticket setting counts as a difference on its own, before the
        ' server list is looked at.
        If Not objServerSetting.FunctionLimit.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit) Then
            Return True
        End If

        If Not objServerSetting.ActiveDirectoryTicket.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.ActiveDirectoryTicket) Then
            Return True
        End If

        ' A reset is considered only when the list or the default number differs.
        If Not objServerSetting.AuthenticationServerInfoList.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) _
         OrElse Not objServerSetting.DefaultServer.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer) Then

            ' A row whose edit flag or entry state differs from the baseline is a pending change,
            ' so the method stops with True.
            For intIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                    If Not .AuthenticationServerInfoList(intIndex).EditFlag.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).EditFlag) Then
                        Return True
                    End If

                    If Not .AuthenticationServerInfoList(intIndex).IsEntry.Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).IsEntry) Then
                        Return True
                    End If
                End With
            Next

            ' Reaching here means every flag and entry state matches the baseline, so remaining
            ' content differences are dropped: each differing row is replaced by a Copy() of its
            ' baseline row, and the default number and its modify flag are restored. For example,
            ' a row deleted after being appended is back to NotRegistered, and if its entry state
            ' also matches, its leftover values are reset.
            For intIndex As Integer = 0 To m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                With m_DeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                    If Not .AuthenticationServerInfoList(intIndex).Equals(m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex)) Then
                        .AuthenticationServerInfoList(intIndex) = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intIndex).Copy()
                    End If
                End With
            Next

            objServerSetting.DefaultServer = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer
            objServerSetting.DefaultServerModifyFlag = m_DeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServerModifyFlag
        End If

        objServerSetting = Nothing
        ' False means either nothing differed or the reset was done; every caller in this class
        ' ignores the result.
        Return False
    End Function


End Class
End Namespace
