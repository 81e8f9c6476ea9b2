' A user control that lists fax sender entries (number, name and the fax lines each serves as
' default for) in a list view, lets the user edit or delete them, and keeps the default sender
' index valid. InitControl must run first: it builds the column collection that every display
' routine reads. SetData then keeps the caller's CFaxSender as the working object, takes a copy as
' the original, copies the device info, and fills the list. Each row's Tag holds its entry's
' position in FaxSenderInfoList, which GetObjectIndex and GetObject use to map rows back to
' entries. The edit and delete handlers change the working object in place, re-check the default
' through SetDefault, redraw the list and raise DataChanged. GetData and GetValue return the
' working object while the control is enabled and the original copy while it is disabled.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting

Namespace GUI.MdiChild.AdminSetting.UserControl
Public Class UCtlAdminListFaxIdName
#Region "Member Variable Definition"
    ''' <summary>
    ''' Column item numbers. CreateListColumns registers the columns with these values, and
    ''' GetItemData uses them to choose which text to produce for a column.
    ''' </summary>
    Private Const SUBITEM_NUMBER As Integer = 0                         '番号
    Private Const SUBITEM_FAXIDNAME As Integer = 1                      'ファクス宛先名
    Private Const SUBITEM_FAXIDLINE As Integer = 2                      'ファクス宛先回線


    ''' <summary>
    ''' Passed to the edit dialog's constructor, and its title is used for the confirmation message
    ''' box.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    Private myDispSpread As CConst.DoDispValueOnSpread
    ''' <summary>
    ''' The caller's own instance is stored here, so edits made through this control change the
    ''' caller's object directly.
    ''' </summary>
    Private myFaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSender
    ''' <summary>
    ''' A copy taken in SetData before any edit. GetData and GetValue hand it back while the control
    ''' is disabled, and GetOriginalValue always uses it.
    ''' </summary>
    Private myOriginalFaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSender

    Private myListColumnCollection As MainControl.CListView.CListColumnCollection
    ''' <summary>
    ''' Only ChangeDefault assigns this, so until a default entry has been deleted it still holds
    ''' Nothing when the delete handler passes it to IsDefault.
    ''' </summary>
    Private myDefaultNumber As String

    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' A copy of the device info. Its fax settings are used for every redraw after SetData, and its
    ''' supported-function flags decide which line numbers GetItemData can show.
    ''' </summary>
    Private myDeviceInfo As DataObjectV71.CDevice


#End Region

#Region "DataChangeイベント"

    ''' <summary>
    ''' Raised after a confirmed edit or a confirmed delete, once the list has been redrawn.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "HelpTextプロパティ"
#Region "ヘルプテキストの設定"
    Public Property HelpText() As String
        Get
            Return Me.lblDetail.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDetail.Text = Value
        End Set
    End Property
#End Region
#End Region

#Region "設定データの配置"
    ''' <summary>
    ''' myFaxSender must be assigned before DispListView runs, because the list is built from its
    ''' entries. The first draw uses the fax settings of the argument; later redraws use the stored
    ''' copy.
    ''' </summary>
    Public Sub SetData(ByVal _FaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSender, _
                       ByVal _DeviceInfo As DataObjectV71.CDevice)
        myFaxSender = _FaxSender
        myOriginalFaxSender = _FaxSender.Copy
        myDeviceInfo = _DeviceInfo.Copy
        Me.DispListView(_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)

    End Sub
#End Region

#Region "リストビュー表示"

    ''' <summary>
    ''' Rebuilds every row from myFaxSender. The sorter is removed so that rows stay in list order.
    ''' Tag receives a running counter, which equals the entry's list position because IsView
    ''' accepts every entry.
    ''' </summary>
    Public Sub DispListView(ByVal oPermanentFax As Permanent.CPermanentFax)
        Dim i As Integer
        Dim intIndex As Integer = 0

        Me.Cursor = Cursors.WaitCursor

        With lstSetting
            .BeginUpdate()
            .Items.Clear()
            .ListViewItemSorter = Nothing

            If Not myFaxSender.FaxSenderInfoList Is Nothing Then
                For Each oFaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In myFaxSender.FaxSenderInfoList
                    If IsView(oFaxSenderInfo) Then
                        ' The first column's text becomes the item text, and the remaining columns
                        ' are added as subitems in the order of the column collection.
                        With .Items.Add(Me.GetItemData(oFaxSenderInfo, Me.myListColumnCollection(SUBITEM_NUMBER).ItemNo, oPermanentFax))
                            For i = 1 To Me.myListColumnCollection.Count - 1
                                .SubItems.Add(Me.GetItemData(oFaxSenderInfo, Me.myListColumnCollection(i).ItemNo, oPermanentFax))
                            Next
                            .Tag = intIndex
                        End With
                        intIndex += 1
                    End If

                Next
            End If
            .EndUpdate()
            ' Clearing the items also clears the selection, so a non-empty list always ends up
            ' with its first row selected.
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                .Items(0).Selected = True
            End If
        End With
        SetButtonsEnabled()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "ボタンの使用可能/不可能の設定"
    ''' <summary>
    ''' With no selection, all actions are off. With one row, edit and the default menu are on. With
    ''' several rows, only delete can be on, because edit acts on just the first selected row.
    ''' Delete needs at least one selected entry whose IsEntry is set.
    ''' </summary>
    Sub SetButtonsEnabled()
        Select Case lstSetting.SelectedItems.Count()
            Case 0
                'エントリーしているのを選んだのか
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledDefaultButton(False)
                Exit Select
            Case 1
                SetEnabledEditButton(True)
                SetEnabledDeleteButton(IsExist_Entry)
                SetEnabledDefaultButton(True)
            Case Else
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(IsExist_Entry)
                SetEnabledDefaultButton(False)
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Returns True as soon as any selected row maps to an entry with IsEntry set, and False when
    ''' nothing is selected.
    ''' </summary>
    Private Function IsExist_Entry() As Boolean

        Dim bFlag As Boolean = False

        For i As Integer = 0 To lstSetting.SelectedItems.Count - 1 Step 1
            If Me.GetObject(Me.GetObjectIndex(lstSetting.SelectedItems(i))).IsEntry = True Then
                bFlag = True
                Exit For
            End If
        Next
        Return bFlag

    End Function

    Private Sub SetEnabledEditButton(ByVal blnEnable As Boolean)

        Me.btnEdit_AcsD.Enabled = blnEnable
        Me.ctmEdit_AcsD.Enabled = blnEnable

    End Sub
    Private Sub SetEnabledDeleteButton(ByVal blnEnable As Boolean)

        Me.btnDelete_Acs.Enabled = blnEnable
        Me.ctmRemove.Enabled = blnEnable
    End Sub
    Private Sub SetEnabledDefaultButton(ByVal blnEnable As Boolean)

        Me.ctmDefault_Acs.Enabled = blnEnable

    End Sub

#End Region


#Region "項目データの取得"

    ''' <summary>
    ''' Produces the text for one cell. The number column left-pads Index with zeros to two
    ''' characters, so "3" becomes "03" and "12" stays "12". The line column joins the line numbers
    ''' for which this entry is the default, separated by "/".
    ''' </summary>
    Private Function GetItemData(ByVal objFaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, _
                                     ByVal intItemNo As Integer, _
                                     ByVal oPermanentFax As Permanent.CPermanentFax) As String
        ''リストビュー表示データ取得
        Dim Free As String = ""


        With objFaxSenderInfo
            Select Case intItemNo
                Case SUBITEM_NUMBER     '番号
                    Return .Index.PadLeft(2, "0"c)
                Case SUBITEM_FAXIDNAME  'ファクス宛先名
                    Return .Name
                Case SUBITEM_FAXIDLINE 'ファクス宛先回線
                    With myDeviceInfo.DeviceData.DeviceAdminSetting
                        If objFaxSenderInfo.Index.Equals(myFaxSender.DefaultVal) Then
                            Free = "1"

                        End If
                        If oPermanentFax.EnableSenderInfoApportion Then

                            If .DeviceDetailInfo.SupportFunction.IsSupportFax2nd And Not oPermanentFax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") Then
                                If objFaxSenderInfo.Index.Equals(myFaxSender.Default2) Then
                                    If Free.Length > 0 Then
                                        Free &= "/"
                                    End If
                                    Free &= "2"
                                End If
                            End If
                            If .DeviceDetailInfo.SupportFunction.IsSupportFax3rd And Not oPermanentFax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") Then
                                If objFaxSenderInfo.Index.Equals(myFaxSender.Default3) Then
                                    If Free.Length > 0 Then
                                        Free &= "/"
                                    End If
                                    Free &= "3"
                                End If
                            End If
                            If .DeviceDetailInfo.SupportFunction.IsSupportFax4th And Not oPermanentFax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") Then
                                If objFaxSenderInfo.Index.Equals(myFaxSender.Default4) Then
                                    If Free.Length > 0 Then
                                        Free &= "/"
                                    End If
                                    Free &= "4"
                                End If
                            End If
                        End If

                    End With

                    Return Free
                Case Else
                    Return ""
            End Select
        End With

    End Function

    ''' <summary>
    ''' Accepts every entry, which keeps row positions and list positions equal.
    ''' </summary>
    Private Function IsView(ByVal objFaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo) As Boolean

        Return True

    End Function

#Region "リストビュー更新"
    ''' <summary>
    ''' Refreshes the text of the existing rows without rebuilding them, so Tags and the selection
    ''' are kept.
    ''' </summary>
    Private Sub UpDateListView()
        For Each objItem As ListViewItem In Me.lstSetting.Items
            Me.DispListViewItem(objItem)
        Next
    End Sub
#End Region

#Region "リストビュー１行更新"
    ''' <summary>
    ''' Rewrites the cells of one existing row in place, using the stored device copy's fax
    ''' settings. The row must already have one subitem per column, as DispListView creates.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objFaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Dim j As Integer

        objFaxSenderInfo = Me.GetObject(GetObjectIndex(objListViewItem))

        With objListViewItem.SubItems
            .Item(0).Text = Me.GetItemData(objFaxSenderInfo, Me.myListColumnCollection(0).ItemNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
            For j = 1 To Me.myListColumnCollection.Count - 1
                .Item(j).Text = Me.GetItemData(objFaxSenderInfo, Me.myListColumnCollection(j).ItemNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
            Next
        End With
    End Sub
#End Region

#End Region

#Region "選択されているオブジェクトの取得"

    ''' <summary>
    ''' The argument is a position within the selected rows, not within the whole list. Returns
    ''' Nothing when no row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Dim intIndex As Integer

        intIndex = Me.SelectedObjectIndex(intSelectedIndex)
        If intIndex < 0 Then Return Nothing

        Return Me.GetObject(intIndex)
    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If Me.lstSetting.SelectedItems.Count = 0 Then
            Return -1
        End If
        Return Me.GetObjectIndex(Me.lstSetting.SelectedItems(intSelectedIndex))
    End Function
#End Region

#Region "ObjectIndexの取得"
    ''' <summary>
    ''' Reads back the list position that DispListView stored in Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function
#End Region

#Region "オブジェクトの取得"
    ''' <summary>
    ''' The indexed setter replaces the list element itself. The edit handler uses it to store the
    ''' dialog's edited copy.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo
        Get
            Return Me.myFaxSender.FaxSenderInfoList(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo)
            Me.myFaxSender.FaxSenderInfoList(intObjectIndex) = Value
        End Set
    End Property
#End Region

#Region "設定データの取得"
    ''' <summary>
    ''' ByRef lets this replace the caller's variable. When the control is disabled, the caller
    ''' receives the untouched original, so any edits are dropped.
    ''' </summary>
    Public Sub GetData(ByRef _FaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSender)

        If Me.Enabled = True Then
            'データ取得
            _FaxSender = Me.myFaxSender
        Else
            _FaxSender = Me.myOriginalFaxSender
        End If


    End Sub
#End Region

#Region "チェック処理用に設定項目の内容を文字列で返す。"
    ''' <summary>
    ''' Always returns "-" for the check-text used by callers.
    ''' </summary>
    Public Function GetText() As String
        Return "-"
    End Function
#End Region

#Region "設定しているコントロールに入った値を取得する"
    ''' <summary>
    ''' Follows the same enabled or disabled rule as GetData, so the value string matches the object
    ''' that GetData would return.
    ''' </summary>
    Public Function GetValue() As String
        If Me.Enabled = True Then
            Return CreateValueList(myFaxSender)
        Else
            Return CreateValueList(myOriginalFaxSender)
        End If
    End Function
#End Region

#Region "設定されている初期値を入手する"
    Public Function GetOriginalValue() As String
        Return Me.CreateValueList(myOriginalFaxSender)
    End Function
#End Region

#Region "Get Value All"
#Region "戻り値　文字列"
    ''' <summary>
    ''' Builds the entry count followed by Index, IsEntry and Name for each entry, with every field
    ''' followed by a comma. For example, entries ("01", True, "A") and ("02", False, "") give
    ''' "2,01,True,A,02,False,,". A list of Nothing gives "0,".
    ''' </summary>
    Public Function CreateValueList(ByVal _FaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSender) As String
        Dim ValueList As String = ""
        Dim FaxSenderInfoList As String = ""
        If _FaxSender.FaxSenderInfoList Is Nothing Then
            ValueList = "0"
        Else
            Dim Count As Integer = _FaxSender.FaxSenderInfoList.Count
            ValueList = Count.ToString
            For Each _FaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In _FaxSender.FaxSenderInfoList
                FaxSenderInfoList &= _FaxSenderInfo.Index.ToString & ","
                FaxSenderInfoList &= _FaxSenderInfo.IsEntry.ToString & ","
                FaxSenderInfoList &= _FaxSenderInfo.Name & ","
            Next
        End If

        Return ValueList & "," & FaxSenderInfoList
    End Function
#End Region
#End Region

#Region "IDataadapter.InitControl"

   
    ''' <summary>
    ''' The columns must be created before InitListView, because ResetListColumns adds columns from
    ''' the collection. The context-menu captions are looked up with the resource prefix from
    ''' GetNameSpace.
    ''' </summary>
    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip, ByVal objParameterInfo As CParameterInfo, Optional ByVal enmDispSpread As CConst.DoDispValueOnSpread = CConst.DoDispValueOnSpread.Yes)
        Me.myParameterInfo = objParameterInfo
        Me.myDispSpread = enmDispSpread

        '項目の作成
        Me.CreateListColumns()
        'リストビューの初期化
        Me.InitListView()
        myMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)
        Me.ctmEdit_AcsD.Text = CResource.GetResource(GetNameSpace() & "ctmEdit_AcsD", "", "")
        Me.ctmRemove.Text = CResource.GetResource(GetNameSpace() & "ctmRemove", "", "")
    End Sub
#End Region

#Region "名前空間取得"
    ''' <summary>
    ''' The prefix for resource keys. A control name is appended to it to form the full key.
    ''' </summary>
    Private Function GetNameSpace() As String
        Return "DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.MfpFaxSetting.pnlDetail.grpSetting.ctlFaxIdName."
    End Function
#End Region

#Region "リストビュー初期化"

    Private Sub InitListView()
        Library.CFormUtility.SetListViewStyle(Me.lstSetting, Me.EditContextMenu, Nothing, True)
        Me.ResetListColumns()
    End Sub
#End Region

#Region "列の再設定"
    ''' <summary>
    ''' Clear removes both items and columns, and then the columns are re-added in collection order.
    ''' </summary>
    Private Sub ResetListColumns()
        With lstSetting
            .Clear()
            For Each objCol As MainControl.CListView.CListColumn In myListColumnCollection
                objCol.AddColumn(.Columns)
            Next
        End With
    End Sub
#End Region

#Region "列の作成"
    ''' <summary>
    ''' The order of the Add calls sets the column order, with widths of 30, 180 and 180. The item
    ''' numbers passed in are the SUBITEM constants that GetItemData switches on.
    ''' </summary>
    Private Sub CreateListColumns()
        Me.myListColumnCollection = New MainControl.CListView.CListColumnCollection()
        Me.myListColumnCollection.Add(CType(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ColumnName_Number", "", ""), 30, HorizontalAlignment.Left, True), CListView.CListColumn))
        Me.myListColumnCollection.Add(CType(New MainControl.CListView.CListColumn(SUBITEM_FAXIDNAME, Library.CResource.GetResource("ColumnName_AdminFaxIdName", "", ""), 180, HorizontalAlignment.Left, True), CListView.CListColumn))
        Me.myListColumnCollection.Add(CType(New MainControl.CListView.CListColumn(SUBITEM_FAXIDLINE, Library.CResource.GetResource("ColumnName_AdminFaxIdLine", "", ""), 180, HorizontalAlignment.Left, True), CListView.CListColumn))
    End Sub
#End Region

#Region "削除ボタン"
    ''' <summary>
    ''' Runs only after a Yes answer. The first selected row position is remembered so it can be
    ''' reselected after the redraw. Selected rows are processed from last to first. Each entry's
    ''' SetDefault is called, and if the entry matched myDefaultNumber, ChangeDefault also picks a
    ''' new default. SetDefault of the control then re-checks DefaultVal before the list is redrawn.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem_FaxSender") <> Windows.Forms.DialogResult.Yes Then Exit Sub
        'Start 20090529
        Dim intIndex As Integer = Me.lstSetting.SelectedIndices(0)
        'End 20090529
        For intTmpCount As Integer = Me.lstSetting.SelectedItems.Count - 1 To 0 Step -1
            'Start 20090529
            'まず、1行を削除
            Dim objFaxSender As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo = Me.SelectedObject(intTmpCount)
            If objFaxSender.IsDefault(myDefaultNumber) Then
                objFaxSender.SetDefault()

                Me.ChangeDefault()
            Else
                objFaxSender.SetDefault()
            End If
            'End 20090529
        Next
        'Start 20090529
        Me.SetDefault()
        'End 20090529
        '再表示
        Me.DispListView(myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
        RaiseEvent DataChanged(Me, e)

        lstSetting.SelectedItems.Clear()
        lstSetting.Items(intIndex).Selected = True
        lstSetting.Items(intIndex).Focused = True
        lstSetting.Focus()

        SetButtonsEnabled()
    End Sub
#End Region

#Region "回線のデフォルトが削除された場合、最も小さい番号にデフォルトをセット"
    ''' <summary>
    ''' Makes the first entry in list order whose IsEntry is set the default and redraws its row.
    ''' The counter serves as the row position because there is one row per entry, in list order. If
    ''' no entry qualifies, the default becomes "0".
    ''' </summary>
    Private Sub ChangeDefault()
        Dim intFaxSenderInfoListCnt As Integer = 0
        For Each FaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In Me.myFaxSender.FaxSenderInfoList

            If FaxSenderInfo.IsEntry Then
                Me.myFaxSender.DefaultVal = FaxSenderInfo.Index
                Me.myDefaultNumber = FaxSenderInfo.Index
                Me.DispListViewItem(Me.lstSetting.Items(intFaxSenderInfoListCnt))
                Exit Sub
            End If
            intFaxSenderInfoListCnt += 1
        Next
        Me.myFaxSender.DefaultVal = "0"
        myDefaultNumber = "0"
    End Sub
#End Region

#Region "編集ボタン"
    ''' <summary>
    ''' Acts on the first selected row and passes a copy of its entry to the dialog, so cancelling
    ''' leaves the list unchanged. The row position is used as the list index, which matches the Tag
    ''' because every entry has a row in list order.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim objSetForm As FFaxIdNameSetting = New FFaxIdNameSetting(Me.myParameterInfo)
        Dim index As Integer = Me.lstSetting.SelectedIndices(0)
        Dim intObjectIndex As Integer = Me.GetObjectIndex(Me.lstSetting.Items(index))
        Try
            objSetForm.EditFaxSenderInfo = Me.GetObject(index).Copy
            'データ設定画面を表示
            If objSetForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Start 20090529
                Me.GetObject(index) = objSetForm.EditFaxSenderInfo
                ' Re-checks the default after the edit, because the edited entry may no longer
                ' have IsEntry set.
                Me.SetDefault()
                'End 20090529
                Me.DispListView(myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
                Me.lstSetting.Focus()
                RaiseEvent DataChanged(Me, e)

                SetButtonsEnabled()
            End If
        Finally
            ' The dialog is disposed whether or not it was accepted.
            objSetForm.Dispose()
            objSetForm = Nothing
        End Try
    End Sub
#End Region

#Region "編集メニュー"
    ''' <summary>
    ''' The context menu routes through the button, so both share one handler.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit_AcsD.Click
        Me.btnEdit_AcsD.PerformClick()
    End Sub
#End Region

#Region "削除メニュー"
    ''' <summary>
    ''' The context menu routes through the delete button, so the confirmation prompt and the
    ''' default handling are shared.
    ''' </summary>
    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        Me.btnDelete_Acs.PerformClick()
    End Sub
#End Region

#Region "LISTビュー"

#Region "ダブルクリックイベント"
    ''' <summary>
    ''' Double-click opens the edit dialog, and the button states are refreshed afterwards.
    ''' </summary>
    Private Sub lstSetting_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSetting.DoubleClick
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub
#End Region

#Region "キーアップイベント"
    ''' <summary>
    ''' Keyboard navigation can change the selection, so the button states are refreshed.
    ''' </summary>
    Private Sub lstSetting_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSetting.KeyUp
        Me.SetButtonsEnabled()
    End Sub
#End Region

#Region "マウスアップイベント"
    ''' <summary>
    ''' A click can change the selection, so the button states are refreshed.
    ''' </summary>
    Private Sub lstSetting_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSetting.MouseUp
        Me.SetButtonsEnabled()
    End Sub
#End Region

#End Region

#Region "一番小さい番号にデフォルトをセット"
    ''' <summary>
    ''' Keeps DefaultVal pointing at an entry with IsEntry set. The first such entry in list order
    ''' is the fallback. DefaultVal is kept unless it is "0" or the entry at position DefaultVal-1
    ''' has lost IsEntry. For example, with DefaultVal "3", position 2 no longer an entry, and "02"
    ''' the first entry, DefaultVal becomes "02". With no entries at all, it becomes "0".
    ''' </summary>
    Private Sub SetDefault()
        Dim DefaultFlg As Boolean
        Dim Index As String = "0"
        For Each FaxSenderInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In Me.myFaxSender.FaxSenderInfoList
            If FaxSenderInfo.IsEntry Then
                DefaultFlg = True
                Index = FaxSenderInfo.Index
                Exit For
            End If
        Next
        If DefaultFlg Then
            If myFaxSender.DefaultVal = "0" Then
                myFaxSender.DefaultVal = Index
            Else
                ' DefaultVal must parse as an integer from 1 to the list count, since entry n is
                ' read at position n-1.
                If Not myFaxSender.FaxSenderInfoList(Convert.ToInt32(myFaxSender.DefaultVal) - 1).IsEntry Then
                    myFaxSender.DefaultVal = Index
                End If
            End If
        Else
            myFaxSender.DefaultVal = Index
        End If
    End Sub
#End Region

End Class
End Namespace
