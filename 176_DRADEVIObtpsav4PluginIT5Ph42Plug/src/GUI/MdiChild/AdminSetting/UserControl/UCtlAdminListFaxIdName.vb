' A Windows Forms user control that lists fax sender entries in a list view, lets the user edit or
' clear them, and keeps the per-line default senders pointing at real entries. InitControl must
' run first, because it builds the column collection that DispListView reads. SetData then keeps
' the caller's sender object as myFaxSender, a copy as the original, and a device copy, and fills
' the list. Each row's Tag is mapped back to a FaxSenderInfoList position through GetObject. The
' edit and delete handlers change myFaxSender, repair the defaults with SetDefault, redraw, and
' raise DataChanged.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.MdiChild.AdminSetting.UserControl
Public Class UCtlAdminListFaxIdName

#Region " Declare "

    ''' <summary>
    ''' Raised only after an edit or delete has been applied and the list redrawn.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Item numbers that GetItemData switches on; CreateListColumns registers the columns in this
    ''' same order, so they double as column positions.
    ''' </summary>
    Private Const SUBITEM_NUMBER As Integer = 0
    Private Const SUBITEM_FAXIDNAME As Integer = 1
    Private Const SUBITEM_FAXIDLINE As Integer = 2

    Private myParameterInfo As CParameterInfo
    Private myDispSpread As CConst.DoDispValueOnSpread

    Private myFaxSender As CFaxSender
    ''' <summary>
    ''' The state as loaded; GetData and GetValue fall back to it when the control is disabled, and
    ''' GetOriginalValue always reads it.
    ''' </summary>
    Private myOriginalFaxSender As CFaxSender

    Private myListColumnCollection As CListView.CListColumnCollection

    ''' <summary>
    ''' Written only by ChangeDefault and compared in the delete handler through the entry's
    ''' IsDefault.
    ''' </summary>
    Private myDefaultNumber As String

    Private myMessageBox As CMessageBox

    ''' <summary>
    ''' Copy whose permanent fax settings and support flags are used for every redraw after SetData.
    ''' </summary>
    Private myDeviceInfo As CDevice

#End Region

#Region " プロパティ領域 "
    Public Property HelpText() As String
        Get
            Return lblDetail.Text
        End Get
        Set(ByVal Value As String)
            lblDetail.Text = Value
        End Set
    End Property
#End Region

#Region " パブリックメソッド "

    Public Sub SetData(ByVal _FaxSender As CFaxSender, ByVal _DeviceInfo As CDevice)
        myFaxSender = _FaxSender
        ' The copy keeps the unedited state, since all later edits are applied to myFaxSender.
        myOriginalFaxSender = _FaxSender.Copy
        myDeviceInfo = _DeviceInfo.Copy()
        ' The first fill reads the passed device info; later redraws read the copy in
        ' myDeviceInfo.
        DispListView(_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)

    End Sub

    Public Sub DispListView(ByVal oPermanentFax As CPermanentFax)
        Dim intColumnIndex As Integer
        Dim intIndex As Integer = 0

        Me.Cursor = Cursors.WaitCursor


        With lstSetting
            .BeginUpdate()
            .Items.Clear()
            ' The sorter is removed so rows stay in FaxSenderInfoList order.
            .ListViewItemSorter = Nothing

            If Not myFaxSender.FaxSenderInfoList Is Nothing Then
                For Each objAddress As CFaxSenderInfo In myFaxSender.FaxSenderInfoList
                    If IsView(objAddress) = True Then
                        ' The first column's text becomes the item itself, and the rest become
                        ' subitems in column-collection order; each column's ItemNo chooses which
                        ' value GetItemData returns.
                        With .Items.Add(GetItemData(objAddress, myListColumnCollection(SUBITEM_NUMBER).ItemNo, oPermanentFax))
                            For intColumnIndex = 1 To myListColumnCollection.Count - 1
                                .SubItems.Add(GetItemData(objAddress, myListColumnCollection(intColumnIndex).ItemNo, oPermanentFax))
                            Next
                            ' IsView accepts every entry, so intIndex equals the entry's position
                            ' in FaxSenderInfoList, which GetObjectIndex and GetObject rely on.
                            .Tag = intIndex
                        End With
                        intIndex += 1
                    End If
                Next

            End If

            .EndUpdate()
            ' Items.Clear removed every row, so nothing is selected here and the first row is
            ' selected whenever the list is non-empty.
            If .Items.Count > 0 Then
                If .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End If
        End With
        Me.SetButtonsEnabled()
        Me.Cursor = Cursors.Default

    End Sub

    Public Sub SetButtonsEnabled()

        ' Edit and Default act on a single row, while delete can act on several.
        Select Case lstSetting.SelectedItems.Count

            Case 0
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledDefaultButton(False)

            Case 1
                Me.SetEnabledEditButton(True)
                ' Delete needs at least one selected row that is an entry.
                Me.SetEnabledDeleteButton(IsExist_Entry())
                Me.SetEnabledDefaultButton(True)

            Case Else
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(IsExist_Entry())
                Me.SetEnabledDefaultButton(False)
        End Select

    End Sub

    ''' <summary>
    ''' Maps each selected row through its Tag to its entry and stops at the first entry whose
    ''' IsEntry is True.
    ''' </summary>
    Private Function IsExist_Entry() As Boolean

        For i As Integer = 0 To lstSetting.SelectedItems.Count - 1
            If Me.GetObject(GetObjectIndex(lstSetting.SelectedItems(i))).IsEntry = True Then
                Return True
            End If
        Next
        Return False

    End Function

    Private Sub SetEnabledEditButton(ByVal blnEnable As Boolean)

        btnEdit_AcsD.Enabled = blnEnable
        ctmEdit_AcsD.Enabled = blnEnable

    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnable As Boolean)

        btnDelete_Acs.Enabled = blnEnable
        ctmRemove.Enabled = blnEnable

    End Sub
    Private Sub SetEnabledDefaultButton(ByVal blnEnable As Boolean)
        ctmDefault_Acs.Enabled = blnEnable
    End Sub
    ''' <summary>
    ''' Builds one cell's text. The Line cell joins with "/" the line numbers for which this entry
    ''' is the default. For example, Index "2" with DefaultVal "2" and Default3 "2", apportion on,
    ''' third line supported and not receive-only, gives "1/3".
    ''' </summary>
    Private Function GetItemData(ByVal objFaxSenderInfo As CFaxSenderInfo, ByVal intItemNo As Integer, ByVal oPermanentFax As CPermanentFax) As String
        Dim strRet As String = ""
        With objFaxSenderInfo
            Select Case intItemNo
                Case SUBITEM_NUMBER 'No.
                    ' Index "7" shows as "07"; two-digit indexes are unchanged.
                    Return .Index.PadLeft(2, "0"c)

                Case SUBITEM_FAXIDNAME 'Sender Name
                    Return .Name

                Case SUBITEM_FAXIDLINE 'Sender Line

                    Dim deviceAdminSetting As CDeviceAdminSetting = Me.myDeviceInfo.DeviceData.DeviceAdminSetting

                    If objFaxSenderInfo.Index.Equals(myFaxSender.DefaultVal) Then
                        strRet = "1"
                    End If

                    If oPermanentFax.EnableSenderInfoApportion = True Then
                        If deviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd And oPermanentFax.MultiLinesSetting.LineSetting.Line2Setting.Equals("ReceiveOnly") = False Then
                            If objFaxSenderInfo.Index.Equals(myFaxSender.Default2) Then
                                If strRet.Length > 0 Then
                                    strRet += "/"
                                End If
                                strRet += "2"
                            End If
                        End If

                        If deviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd And oPermanentFax.MultiLinesSetting.LineSetting.Line3Setting.Equals("ReceiveOnly") = False Then
                            If objFaxSenderInfo.Index.Equals(myFaxSender.Default3) Then
                                If strRet.Length > 0 Then
                                    strRet += "/"
                                End If
                                strRet += "3"
                            End If
                        End If

                        If deviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th And oPermanentFax.MultiLinesSetting.LineSetting.Line4Setting.Equals("ReceiveOnly") = False Then
                            If objFaxSenderInfo.Index.Equals(myFaxSender.Default4) Then
                                If strRet.Length > 0 Then
                                    strRet += "/"
                                End If
                                strRet += "4"
                            End If
                        End If
                    End If

                    Return strRet

                Case Else
                    Return ""

            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns True for every entry, so every entry gets a row.
    ''' </summary>
    Private Function IsView(ByVal objFaxSenderInfo As CFaxSenderInfo) As Boolean
        Return True

    End Function


    ''' <summary>
    ''' Rewrites the text of the existing rows in place, without rebuilding them.
    ''' </summary>
    Private Sub UpDateListView()
        For Each objListViewItem As ListViewItem In lstSetting.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' Assumes the row already has one subitem per column, as DispListView creates them, and reads
    ''' the line settings from myDeviceInfo.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim objAddress As CFaxSenderInfo
        Dim intColumnIndex As Integer
        Dim intSubItemIndex As Integer

        With objListViewItem
            objAddress = Me.GetObject(GetObjectIndex(objListViewItem))
            intSubItemIndex = 0
            .SubItems(intSubItemIndex).Text = GetItemData(objAddress, myListColumnCollection(SUBITEM_NUMBER).ItemNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
            For intColumnIndex = 1 To myListColumnCollection.Count - 1
                intSubItemIndex += 1
                .SubItems(intSubItemIndex).Text = GetItemData(objAddress, myListColumnCollection(intColumnIndex).ItemNo, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
            Next
        End With
    End Sub


    ''' <summary>
    ''' intSelectedIndex is a position within SelectedItems, not within the whole list; the result
    ''' is Nothing when no row is selected.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CFaxSenderInfo
        Dim intObjectIndex As Integer

        intObjectIndex = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If
        Return Me.GetObject(intObjectIndex)

    End Function

    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer

        If lstSetting.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(lstSetting.SelectedItems(intSelectedIndex))

    End Function

    ''' <summary>
    ''' Reads back the Integer that DispListView stored in the row's Tag.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return intListViewItem.Tag
    End Function

    ''' <summary>
    ''' Indexed by FaxSenderInfoList position; the setter replaces the entry in the list itself.
    ''' </summary>
    Private Property GetObject(ByVal intObjectIndex As Integer) As CFaxSenderInfo
        Get
            Return myFaxSender.FaxSenderInfoList.Item(intObjectIndex)
        End Get
        Set(ByVal Value As CFaxSenderInfo)
            myFaxSender.FaxSenderInfoList.Item(intObjectIndex) = Value
        End Set

    End Property

    '   戻り値   : なし
    '   機能説明 : パラメータにデータをセットする
    Public Sub GetData(ByRef _FaxSender As CFaxSender)

        ' A disabled control hands back the original copy, so any edits made are dropped.
        If Me.Enabled = True Then
            _FaxSender = myFaxSender
        Else
            _FaxSender = myOriginalFaxSender
        End If

    End Sub

    '   戻り値   : String
    Public Function GetText() As String

        Return "-"

    End Function

    Public Function GetValue() As String

        If Me.Enabled = True Then
            Return CreateValueList(myFaxSender)
        Else
            Return CreateValueList(myOriginalFaxSender)
        End If

    End Function

    Public Function GetOriginalValue() As String
        Return CreateValueList(myOriginalFaxSender)
    End Function

    ''' <summary>
    ''' Writes the count and then "Index,IsEntry,Name," for each entry. For example, entries
    ''' ("1",True,"A") and ("2",False,"") give "2,1,True,A,2,False,,". A Nothing list gives "0,".
    ''' </summary>
    Public Function CreateValueList(ByVal _FaxSender As CFaxSender) As String

        Dim strMembersCount As String = ""
        Dim strFaxSenderList As String = ""

        If _FaxSender.FaxSenderInfoList Is Nothing Then
            strMembersCount = "0"
        Else
            strMembersCount = _FaxSender.FaxSenderInfoList.Count.ToString()
            For Each objFaxSenderInfo As CFaxSenderInfo In _FaxSender.FaxSenderInfoList
                strFaxSenderList &= objFaxSenderInfo.Index.ToString() & ","
                strFaxSenderList &= objFaxSenderInfo.IsEntry.ToString() & ","
                strFaxSenderList &= objFaxSenderInfo.Name & ","
            Next
        End If

        Return strMembersCount & "," & strFaxSenderList
    End Function

    Public Sub InitControl(ByRef objToolTip As ToolTip, _
                           ByVal objParameterInfo As CParameterInfo, _
                           Optional ByVal enmDispSpread As CConst.DoDispValueOnSpread = CConst.DoDispValueOnSpread.Yes)

        myParameterInfo = objParameterInfo
        myDispSpread = enmDispSpread

        ' The columns must exist before InitListView, because ResetListColumns adds them to the
        ' list view.
        Me.CreateListColumns()
        Me.InitListView()

        myMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)

        ' The menu texts use resource keys prefixed with the path from GetNameSpace.
        ctmEdit_AcsD.Text = CResource.GetResource(Me.GetNameSpace & "ctmEdit_AcsD", "", "")
        ctmRemove.Text = CResource.GetResource(Me.GetNameSpace & "ctmRemove", "", "")
    End Sub
    Private Function GetNameSpace() As String
        Return "DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.MfpFaxSetting.pnlDetail.grpSetting.ctlFaxIdName."
    End Function
#End Region

#Region " プライベートメソッド "

    Private Sub InitListView()
        Call CFormUtility.SetListViewStyle(lstSetting, EditContextMenu, Nothing, True)

        ResetListColumns()
    End Sub

    Private Sub ResetListColumns()
        With lstSetting
            ' ListView.Clear removes columns as well as items, so the columns are added again from
            ' the collection.
            .Clear()

            For Each objListColumn As CListView.CListColumn In myListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    Private Sub CreateListColumns()

        myListColumnCollection = New CListView.CListColumnCollection()
        ' The column widths are 30, 180 and 180, and the order matches the SUBITEM constants.
        myListColumnCollection.Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ColumnName_Number", "", ""), 30, HorizontalAlignment.Left, True))
        myListColumnCollection.Add(New CListView.CListColumn(SUBITEM_FAXIDNAME, CResource.GetResource("ColumnName_AdminFaxIdName", "", ""), 180, HorizontalAlignment.Left, True))
        myListColumnCollection.Add(New CListView.CListColumn(SUBITEM_FAXIDLINE, CResource.GetResource("ColumnName_AdminFaxIdLine", "", ""), 180, HorizontalAlignment.Left, True))
    End Sub

#End Region

#Region " コントロールイベント "

    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem_FaxSender") = DialogResult.Yes Then

            ' The position of the first selected row is kept so that row can be selected again
            ' after the redraw.
            Dim oSelect As Integer = lstSetting.SelectedIndices(0)

            ' Walks the selected rows from last to first, calling each entry's own SetDefault.
            ' When the entry matched myDefaultNumber, ChangeDefault moves the default to the first
            ' remaining entry.
            For intIndex As Integer = lstSetting.SelectedItems.Count - 1 To 0 Step -1
                With Me.SelectedObject(intIndex)

                    If .IsDefault(myDefaultNumber) Then
                        .SetDefault()
                        ChangeDefault()
                    Else
                        .SetDefault()
                    End If

                End With
            Next

            ' Once all entries are processed, the four line defaults are checked again against the
            ' entries that still have IsEntry set.
            Me.SetDefault()

            DispListView(myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)
            RaiseEvent DataChanged(Me, e)

            lstSetting.SelectedItems.Clear()

            ' Selects the row at the remembered position again so keyboard focus stays in the
            ' list.
            lstSetting.Items(oSelect).Selected = True
            lstSetting.Items(oSelect).Focused = True
            lstSetting.Focus()

            Me.SetButtonsEnabled()

        End If

    End Sub

    ''' <summary>
    ''' Makes the first entry with IsEntry the default and redraws only that row. The counter i
    ''' matches the row index because every entry is shown. With no entry, the default becomes "0".
    ''' </summary>
    Private Sub ChangeDefault()

        Dim i As Integer = 0

        For Each address As CFaxSenderInfo In myFaxSender.FaxSenderInfoList
            If address.IsEntry = True Then
                myFaxSender.DefaultVal = address.Index
                myDefaultNumber = address.Index
                DispListViewItem(lstSetting.Items(i))
                Exit Sub
            End If
            i = i + 1
        Next

        myFaxSender.DefaultVal = "0"
        myDefaultNumber = "0"

    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Dim fNew As FFaxIdNameSetting
        Dim index As Integer

        fNew = New FFaxIdNameSetting(myParameterInfo)

        ' The list position is used as the entry index; both agree because each row's Tag equals
        ' its position.
        index = lstSetting.SelectedIndices(0)
        Dim objectIndex As Integer = Me.GetObjectIndex(lstSetting.Items(index))

        Try
            ' The dialog edits a copy, so cancelling leaves the stored entry untouched.
            fNew.EditFaxSenderInfo = Me.GetObject(index).Copy()

            If fNew.ShowDialog() = DialogResult.OK Then
                'OK
                Me.GetObject(index) = fNew.EditFaxSenderInfo
                ' The edited entry may have changed IsEntry, so the defaults are checked again
                ' before the redraw.
                Me.SetDefault()

                DispListView(myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Fax)

                lstSetting.Focus()

                RaiseEvent DataChanged(Me, e)
                Me.SetButtonsEnabled()

            Else
                'キャンセル

            End If

        Finally
            ' The dialog is disposed even if showing it or applying the result throws.
            fNew.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so a disabled button ignores
    ''' these menu forwards.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit_AcsD.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' With several rows selected the edit button is disabled, so a double-click does nothing
    ''' beyond refreshing the buttons.
    ''' </summary>
    Private Sub lstSetting_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSetting.DoubleClick
        Me.btnEdit_AcsD.PerformClick()
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Keyboard and mouse selection changes both refresh the button states.
    ''' </summary>
    Private Sub lstSetting_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSetting.KeyUp
        Me.SetButtonsEnabled()
    End Sub

    Private Sub lstSetting_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSetting.MouseUp
        Me.SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' Finds the first entry with IsEntry as sNumber. Each of the four line defaults that is "0",
    ''' or that names an entry without IsEntry, is set to sNumber. For example, with Default2 "1",
    ''' entry 1 not an entry and entry 2 an entry, Default2 becomes "2". With no entries, all four
    ''' become "0".
    ''' </summary>
    Private Sub SetDefault()

        Dim isEntryFlg As Boolean
        Dim sNumber As String = "0"

        For Each address As CFaxSenderInfo In myFaxSender.FaxSenderInfoList
            If address.IsEntry = True Then
                isEntryFlg = True
                sNumber = address.Index
                Exit For
            End If

        Next

        If isEntryFlg = True Then
            If myFaxSender.DefaultVal = "0" Then
                myFaxSender.DefaultVal = sNumber
            Else
                ' The defaults are read as 1-based list positions, so each must parse as an
                ' integer between 1 and the list count, or Convert or the list index throws.
                If myFaxSender.FaxSenderInfoList(Convert.ToInt32(myFaxSender.DefaultVal) - 1).IsEntry = False Then
                    myFaxSender.DefaultVal = sNumber
                End If
            End If

            If myFaxSender.Default2 = "0" Then
                myFaxSender.Default2 = sNumber
            Else
                If myFaxSender.FaxSenderInfoList(Convert.ToInt32(myFaxSender.Default2) - 1).IsEntry = False Then
                    myFaxSender.Default2 = sNumber
                End If
            End If

            If myFaxSender.Default3 = "0" Then
                myFaxSender.Default3 = sNumber
            Else
                If myFaxSender.FaxSenderInfoList(Convert.ToInt32(myFaxSender.Default3) - 1).IsEntry = False Then
                    myFaxSender.Default3 = sNumber
                End If
            End If

            If myFaxSender.Default4 = "0" Then
                myFaxSender.Default4 = sNumber
            Else
                If myFaxSender.FaxSenderInfoList(Convert.ToInt32(myFaxSender.Default4) - 1).IsEntry = False Then
                    myFaxSender.Default4 = sNumber
                End If
            End If
        Else
            myFaxSender.DefaultVal = sNumber
            myFaxSender.Default2 = sNumber
            myFaxSender.Default3 = sNumber
            myFaxSender.Default4 = sNumber
        End If


    End Sub

#End Region

End Class
End Namespace
