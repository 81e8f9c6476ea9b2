' An MDI child view that lists a device's authentication users and lets the operator add, edit,
' delete, copy, paste, set counter limits, clear counters and read IC card IDs. Every operation
' changes the working user collection in DeviceData and then redraws the list, recounts entries,
' resets the buttons and menus, and refreshes the device tree. Edit flags come from comparing each
' user with the entry at the same index in the DeviceDataB02 collection, which serves as the
' baseline. Each list row's Tag holds that user's index in the working collection, so rows must
' stay in collection order. The constructor calls myInit only after InitializeComponent, and Load
' counts entries before it builds the list.
Option Explicit On
Option Strict On

Imports System.Resources
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace GUI.MdiChild.AuthSetting
Partial Public Class MfpUserSetting
    Inherits AbstractMfpView
#Region "Declarations"
    ''' <summary>
    ''' Created in myInit with the dialog title from the parameter info. It shows the error messages
    ''' and yes/no prompts of the edit, delete, paste and counter operations.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Unit text for the entry-count label, taken from the label's designer text with one leading
    ''' space. It has to be captured in myInit, before the first GetDataCount call overwrites
    ''' lblUserItemCount.Text with a count.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator between the entry count and the maximum in the count label. Space(1) on each side
    ''' gives " / ".
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Number of free user slots, filled by CUser.DataCount through GetDataCount. IsDataFull and
    ''' GetEmptyUnder read it, and zero turns off Add and Paste.
    ''' </summary>
    Private myEmptyCount As Integer
    Private myEntryCount As Integer
    ''' <summary>
    ''' One settings object shared by the counter-clear and limit dialogs, with its monochrome flag
    ''' set once in myInit. Before each dialog opens, its target and limit counts are overwritten,
    ''' so nothing from an earlier run carries over.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting
#End Region
#Region "Constructor"
    ''' <summary>
    ''' The base class receives the management, device and parameter objects. myInit must follow
    ''' InitializeComponent because it reads designer controls such as lblUserItemCount and lstUser,
    ''' which do not exist before that call.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
    ByVal _DeviceInfo As CDevice, _
    ByVal _ParameterInfo As CParameterInfo)

        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub
#End Region

#Region "Initialize Class"
    ''' <summary>
    ''' Setup runs in a fixed order. It creates the message box and counter settings, styles the
    ''' form, builds the list columns, captures the count-label units and then wires the list's
    ''' mouse, key and double-click events. The mouse and key events re-evaluate the buttons after a
    ''' selection change; a double-click starts editing.
    ''' </summary>
    Private Sub myInit()
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting
        myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine()
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuUser)
        InitListView()
        ' Example: if the designer label text is "items", myItemUnit becomes " items", and
        ' DispEntryCount later produces text such as "12 / 100 items".
        myItemUnit = Space(1) & Me.lblUserItemCount.Text
        mySpltUnit = Space(1) & "/" & Space(1)
        AddHandler Me.lstUser.MouseUp, AddressOf Me.lstUser_MouseUp
        AddHandler Me.lstUser.KeyUp, AddressOf Me.lstUser_KeyUp
        AddHandler Me.lstUser.DoubleClick, AddressOf Me.lstUser_DoubleClick

        ' Set after SetResourceContext has run, so this fixed Japanese caption for continuous IC
        ' card reading replaces whatever text the button had before.
        btnICCard.Text = "ICカード情報連続読込み"
    End Sub
#End Region

#Region "Private Method"

#Region "Initialize ListView"
    ''' <summary>
    ''' Applies the shared list style together with the edit context menu and the icon list. It then
    ''' rebuilds the column headers from m_ParameterInfo.UserListColumn, which also drives which
    ''' sub-items DispListView and DispListViewItem fill.
    ''' </summary>
    Private Sub InitListView()
        CFormUtility.SetListViewStyle(Me.lstUser, Me.EditContextMenuUser, Me.ctlIconList.Items, True)
        CUser.ResetListColumns(m_ParameterInfo.UserListColumn, Me.lstUser)
    End Sub
#End Region

#Region "Check User Is View"
    ''' <summary>
    ''' Returns True for every user, so DispListView shows each user. Because of that, the running
    ''' Tag number it assigns equals the user's index in the working collection.
    ''' </summary>
    Private Function IsView(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo) As Boolean
        Return True
    End Function
#End Region

#Region "Get Item Value"
    ''' <summary>
    ''' Turns a column item number (ItemNo from the column settings) into the text shown in that
    ''' cell, reading through the parameter object's formatting helpers. Item 0 is the edit status,
    ''' which always fills the first column. An item number with no case here yields an empty
    ''' string. The order of the Case labels does not matter, so item 13 can come last.
    ''' </summary>
    Private Function GetItemData(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
        With objUserInfo
            Select Case intItemNo
                Case 0 'Edit
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1  'User
                    ' With the optional flag False, IsAuthTypeDevice asks IsAuthTypeServer with
                    ' True. Only in the other case is a non-empty server name appended, for
                    ' example "alice" with server "srv1" shows as "alice - srv1".
                    If Me.IsAuthTypeDevice(False) Then
                        Return .AuthUserSetting.UserName
                    Else
                        If .AuthUserSetting.ServerName <> "" Then
                            Return (.AuthUserSetting.UserName) & " - " & (.AuthUserSetting.ServerName)
                        Else
                            Return .AuthUserSetting.UserName
                        End If
                    End If
                Case 2  'MailAddress
                    Return .AuthUserSetting.Address
                Case 3  'Print
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4  'Copy
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableCopy2)
                Case 5  'Scan
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableScan2)
                Case 6  'Fax
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                Case 7  'Box
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 8  'PrintForPC
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrint2)
                Case 9  'WebPrintForPC
                    Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                Case 10 'Copy total count limit
                    ' The total counter is picked by the monochrome flag, while the colour and
                    ' black-and-white counters below are picked by the authentication UserAndTrack
                    ' setting. The limit flag and value come from the user's own settings.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                Case 11 'Copy color count limit
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 12 'Copy black and white count limit
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 14 'BoxNumberLimit
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 15 'SendToUsb
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 16 'AddressManualInput
                    Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                Case 17 'EnableAuthDevice
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                Case 18  'EnableMobilePrint
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                Case 19
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                Case 20 'EnableFileUpload
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
                Case 21 'EnableFileDownload
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileDownload)
                Case 22 'EnableUSBRead
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                Case 23 '⼀時停⽌
                    ' An AccountStop value of exactly "On" is formatted through the parameter
                    ' object's default indexer. Any other value, including an empty one, goes
                    ' through AccountNonStop.
                    If .AuthUserSetting.AccountStop = "On" Then
                        Return m_ParameterInfo(.AuthUserSetting.AccountStop)
                    Else
                        Return m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)
                    End If
                Case 13  'AcquiredBoxNumber  ボックス数
                    ' The box count is read from the DeviceDataB02 box list, not the working
                    ' DeviceData one. It matches by user name and by server name when the
                    ' authentication type is server.
                    Return CUser.GetUserBoxCount(.AuthUserSetting.UserName, .AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)).ToString()
                Case Else
                    Return ""
            End Select
        End With
    End Function
#End Region

#Region "Display ListView"

#Region "Display All ListViewItem"
    ''' <summary>
    ''' Rebuilds every row from the working collection. The sorter is removed so rows appear in
    ''' collection order, which the Tag indices, the Add selection and the counter loops rely on.
    ''' BeginUpdate and EndUpdate bracket the rebuild, and the method then selects the first row,
    ''' resets the buttons and recounts entries.
    ''' </summary>
    Public Sub DispListView()
        Dim objListViewItem As ListViewItem
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim intDeviceNo As Integer = 0
        Dim i As Integer
        Me.Cursor = Cursors.WaitCursor
        With lstUser
            .BeginUpdate()
            .SelectedIndices.Clear()
            .Items.Clear()
            .ListViewItemSorter = Nothing
            For Each objUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                If Me.IsView(objUserInfo) Then
                    ' The row's main text is always item 0, the edit status, and the icon comes
                    ' from the icon list's choice for this user.
                    objListViewItem = .Items.Add(Me.GetItemData(objUserInfo, 0), ctlIconList.GetImageIndex(objUserInfo))
                    With objListViewItem
                        ' Column 0 is already the row's main text, so the loop starts at 1. Hidden
                        ' columns add no sub-item, so positions shift. With columns 1 to 4 and
                        ' column 2 hidden, the sub-items hold columns 1, 3 and 4 at positions 1, 2
                        ' and 3.
                        For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                            If m_ParameterInfo.UserListColumn(i).ColumnVisible Then
                                .SubItems.Add(Me.GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(i).ItemNo))
                            End If
                        Next
                        ' The Tag is the running count of displayed users, an Integer here.
                        ' GetObjectIndex later converts it back with CInt.
                        .Tag = intDeviceNo
                    End With
                    intDeviceNo = intDeviceNo + 1
                End If
            Next
            .EndUpdate()
            ' The selection was cleared before the rebuild, so this selects row 0 whenever at
            ' least one user exists. The Add handler then clears it again to select the new row.
            If (.Items.Count > 0) AndAlso (.SelectedItems.Count = 0) Then
                .Items(0).Selected = True
            End If
        End With
        SetButtonsEnabled()
        GetDataCount()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Update All ListViewItem"
    ''' <summary>
    ''' Refreshes the texts of the existing rows in place and keeps the selection and row count.
    ''' Because DispListViewItem writes sub-items by position, this only works while the visible
    ''' column set is unchanged. After a column change, DispListView is used instead.
    ''' </summary>
    Private Sub UpDateListView()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In lstUser.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub
#End Region

#Region "Display Each ListViewItem"
    ''' <summary>
    ''' Finds the user through the row Tag and rewrites the icon and the cell texts. It walks the
    ''' visible columns in the same way DispListView does, so each value lands on the sub-item
    ''' position that DispListView created for it.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
        Dim i As Integer
        Dim intSubItemIndex As Integer
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo = Me(Me.GetObjectIndex(objListViewItem))
        With objListViewItem
            .ImageIndex = ctlIconList.GetImageIndex(objUserInfo)
            With .SubItems
                intSubItemIndex = 0
                .Item(intSubItemIndex).Text = Me.GetItemData(objUserInfo, 0)
                For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If m_ParameterInfo.UserListColumn(i).ColumnVisible Then
                        intSubItemIndex = intSubItemIndex + 1
                        .Item(intSubItemIndex).Text = Me.GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(i).ItemNo)
                    End If
                Next
            End With
        End With
    End Sub
#End Region

#End Region

#Region "Form Events"
    Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' GetDataCount runs first so the Add/Paste decisions inside DispListView's SetButtonsEnabled
    ''' call see the current empty count.
    ''' </summary>
    Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        DispListView()
    End Sub
#End Region

#Region "Click ListColumnSetting Button"
    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
        Dim objFrmListColumnSetting As FListColumnSetting
        objFrmListColumnSetting = New FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
        Try
            With objFrmListColumnSetting
                ' On OK, the new column set replaces the stored one and the list is rebuilt. An
                ' exception is shown in an error message, and the dialog is disposed either way.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_ParameterInfo.UserListColumn = .ListColumnCollection
                    CUser.ResetListColumns(m_ParameterInfo.UserListColumn, Me.lstUser)
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, Me.lstUser)
                    ' A full rebuild is needed here because ResetListColumns changed the columns,
                    ' and UpDateListView would write texts to sub-item positions that no longer
                    ' match.
                    DispListView()
                    'updata device list count
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
        Catch objException As System.Exception
            myMessageBox.ShowErrorMsgJapanese(objException.Message, "")
        Finally
            objFrmListColumnSetting.Dispose()
            objFrmListColumnSetting = Nothing
        End Try
    End Sub
#End Region

#Region "Add User"
    ''' <summary>
    ''' Gets starting values for a new user from a template, opens the edit dialog and appends the
    ''' result on OK. If the template list is set to apply automatically, its default entry is used;
    ''' otherwise the operator picks one, and cancelling the picker adds nothing. After a successful
    ''' add, the list is rebuilt, the new row is selected and the tree is refreshed.
    ''' </summary>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
        Dim frmEdit As FEdit
        Dim frmList As Template.FList
        Dim intAddItemIndex As Integer
        Dim objDefaultTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
        Dim objDefaultUserInfo As DataObjectV62.Device.UserAuth.CUserInfo = Nothing

        Dim isMono As Boolean = m_DeviceInfo.IsMonoMachine()
        Dim appOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption = CParameterInfo.GetAppOption()

        ' ひな形の自動適用があればそこから採用
        If objDefaultTemplate.UserTemplateAutoApply Then
            ' The template list is indexed by its own DefaultIndex, and the chosen V50 template is
            ' converted into a V62 user using the application options and the monochrome flag.
            objDefaultUserInfo = DataConvertV62.UnityToUnity.V50toV62.UserAuth.CUser.ConvertItem( _
                                    objDefaultTemplate.UserTemplateListV50( _
                                    objDefaultTemplate.UserTemplateListV50 _
                                    .DefaultIndex).Template, _
                                    objDefaultUserInfo, _
                                    appOption, isMono)
        Else
            frmList = New Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            With frmList
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    objDefaultUserInfo = DataConvertV62.UnityToUnity.V50toV62.UserAuth.CUser.ConvertItem( _
                                            .SelectedTemplateV50.Template, _
                                            objDefaultUserInfo, _
                                            appOption, isMono)
                End If
                .Dispose()
            End With
            frmList = Nothing
        End If

        If Not (objDefaultUserInfo Is Nothing) Then
            ' On a monochrome machine, the black-and-white and colour print limits of the new user
            ' are reset to their defaults, whatever the template held.
            If (isMono) Then
                objDefaultUserInfo.AuthUserSetting.BwPrint.SetDefault()
                objDefaultUserInfo.AuthUserSetting.ColorPrint.SetDefault()
            End If

            CUser.InitReferGroupList(objDefaultUserInfo)
            frmEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
            ' Display values are off while the dialog edits the user and are switched back on for
            ' the saved copy once OK is pressed.
            objDefaultUserInfo.IsDisplayValue = False
            With frmEdit
                ' The new user will take the next row, so the dialog gets the current row count as
                ' its list index. With 7 rows, ListIndex is 7.
                .ListIndex = lstUser.Items.Count
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                ' The edit target and the comparison baseline are separate Copy() results of the
                ' template-based user, and a new user starts with no boxes.
                .EditUserInfo = objDefaultUserInfo.Copy()
                .OriginalUserInfo = objDefaultUserInfo.Copy()
                .UserBoxCount = 0
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    .EditUserInfo.IsDisplayValue = True
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                    ' The collection count after adding is used as the 1-based row of the new user,
                    ' since rows follow collection order. For example, a count of 8 selects row 7.
                    intAddItemIndex = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count
                    DispListView()
                    ' DispListView has just selected row 0, so that selection is cleared before
                    ' the new user's row is selected.
                    ClearSelectedRow()
                    Me.lstUser.Items(intAddItemIndex - 1).Selected = True
                    SetButtonsEnabled()
                    'updata device list count
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                    'end updata device list count
                End If
            End With
            frmEdit.Dispose()
            frmEdit = Nothing
        End If
        lstUser.Focus()
    End Sub
#End Region

#Region "clear SelectedItems"
    ''' <summary>
    ''' Deselects each selected row. The Add handler uses it so that only the new row ends up
    ''' selected.
    ''' </summary>
    Private Sub ClearSelectedRow()
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In Me.lstUser.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub
#End Region

#Region "Edit button action"
    ''' <summary>
    ''' No selection shows an error message, one row opens the single-user editor, and two or more
    ''' rows open the shared editor.
    ''' </summary>
    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        Select Case lstUser.SelectedItems.Count
            Case Is = 0
                myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            Case Is = 1
                Me.SingleEdit()
            Case Else
                Me.MultiEdit()
        End Select
    End Sub
#End Region

#Region "Edit some Users"
    ''' <summary>
    ''' Edits several users at once. GetList merges the selected users into one editable user and
    ''' records per-field state in objEditState. That state goes to the dialog and back to SetList,
    ''' which writes the result into each selected user. Only cell texts change, not the row count,
    ''' so UpDateListView is enough to refresh.
    ''' </summary>
    Private Sub MultiEdit()
        Dim frmEdit As FEdit
        Dim objEditInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objOriginalInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objEditState As New Parameter.CUserEditState
        objEditInfo = GetList(objEditState)
        ' The baseline given to the dialog is a fresh default user, not any selected user's
        ' DeviceDataB02 entry. ListIndex -1 marks that no single row is being edited.
        objOriginalInfo = New DataObjectV62.Device.UserAuth.CUserInfo()
        objOriginalInfo.SetDefault()
        frmEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, False)
        With frmEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = objEditInfo
            .OriginalUserInfo = objOriginalInfo
            .UserBoxCount = 0
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                SetList(.EditUserInfo, objEditState)
                UpDateListView()
                Me.lstUser.Focus()
                'updata device list count
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                'end updata device list count
            End If
        End With
        frmEdit.Dispose()
        frmEdit = Nothing
    End Sub
#End Region

#Region "Save value of Edition to List"
    ''' <summary>
    ''' For each selected user, passes the edited value and the user's own value to the matching
    ''' edit-state entry's Move, one setting at a time, with the counter-limit and box-limit entries
    ''' handling whole settings. It then copies the icon if one was set, revalidates the user and
    ''' sets its edit flag.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As DataObjectV62.Device.UserAuth.CUserInfo, ByVal objEditState As Parameter.CUserEditState)
        Dim i As Integer
        Dim intObjectIndex As Integer
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim strError As String = ""
        For i = 0 To Me.lstUser.SelectedItems.Count() - 1
            ' i is a position within the selected rows, and SelectedObjectIndex turns it into a
            ' collection index through the row Tag.
            intObjectIndex = SelectedObjectIndex(i)
            objUserInfo = Me.GetObject(intObjectIndex)
            With objEditState
                .PasswordText.Move(objEdit.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                .LimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting, objEdit.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)    'Copy limit setting
                .BoxLimitSetting.Move( _
                                objEdit.AuthUserSetting, _
                                objUserInfo.AuthUserSetting)

                .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                .AccountStopSetting.Move( _
                    objEdit.AuthUserSetting.IsAccountStop, _
                    objUserInfo.AuthUserSetting.IsAccountStop)
                .EmpowermentAuthorityAdminSetting.Move( _
                    objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, _
                    objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                .EmpowermentAuthorityBoxAdminSetting.Move( _
                    objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, _
                    objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)
                .CopyCustomPatternEnable.Move( _
                    objEdit.AuthUserSetting.CopyCustomPattern.IsEnable, _
                    objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Move( _
                    objEdit.AuthUserSetting.ScanCustomPattern.IsEnable, _
                    objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Move( _
                    objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, _
                    objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Move( _
                    objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, _
                    objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern)
                .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                .EnableFileUpload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload)
                .EnableFileDownload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload)
                .CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                .SynchronizedTrackEnable.Move( _
                    objEdit.AuthUserSetting.IsSynchronizedTrack, _
                    objUserInfo.AuthUserSetting.IsSynchronizedTrack)
            End With
            ' GetList blanks the icon when the selected users had different icons, so an empty
            ' IconID leaves each user's own icon as it was.
            If objEdit.AuthUserSetting.IconID.Length > 0 Then
                objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
            End If
            ' A user that fails validation against security, authentication, track and auth-device
            ' settings is flagged OnError, and the flag checks below are skipped.
            If CUser.Validator(objUserInfo, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intObjectIndex, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, CUser.IsVisibleTrackSetting(m_DeviceInfo), strError, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
            Else
                ' Indices past the end of the DeviceDataB02 collection belong to users added in
                ' this session. With 5 baseline users, index 5 gives 5 + 1 > 5, so the user is
                ' Appended. Otherwise the flag is Registered when the user equals its baseline
                ' again and Modified when it differs.
                If intObjectIndex + 1 > Me.GetOriginalCollection().Count Then
                    objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    If objUserInfo.Equals(Me.GetOriginalInfo(intObjectIndex)) Then
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        objUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            End If
        Next
    End Sub
#End Region

#Region "Get edit value"
    ''' <summary>
    ''' Starts from a copy of the first selected user and compares every further selected user
    ''' against it through each edit-state entry's Compare, which leaves the per-field state in
    ''' objEditState. The placeholder user name and the merged icon are set on the copy, not on any
    ''' stored user.
    ''' </summary>
    Private Function GetList(ByVal objEditState As Parameter.CUserEditState) As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objEditInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim originIconId As String
        Dim i As Integer = 0

        ' Read before the copy is made, so this is the first selected user's own icon ID.
        originIconId = Me.GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID
        objEditInfo = Me.GetObject(SelectedObjectIndex(0)).Copy()
        objEditInfo.AuthUserSetting.UserName = "U" '名前が空文字だとデバイスに登録できない

        For i = 1 To Me.lstUser.SelectedItems.Count - 1
            objUserInfo = Me.GetObject(SelectedObjectIndex(i))
            ' Once any selected user's icon differs, the merged icon becomes empty and stays empty
            ' for the rest of the loop. Icons A, A, A keep A, while A, A, B give an empty ID.
            If originIconId <> objUserInfo.AuthUserSetting.IconID Then
                originIconId = ""
            End If
            With objEditState
                .PasswordText.Compare(objEditInfo.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)
                .MailAddressText.Compare(objEditInfo.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)
                .TrackCombo.Compare(objEditInfo.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)
                .ColorEnabledCheck.Compare(objEditInfo.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                .BwEnabledCheck.Compare(objEditInfo.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                .CopyEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                .ScanEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                .FaxEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .BoxEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                .PrintEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                .PrintSendEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .ColorSendEnabledCheck.Compare(objEditInfo.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                .ScanToUSBEnabledCheck.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                .LimitSetting.Compare(objEditInfo.AuthUserSetting, objUserInfo.AuthUserSetting, objEditInfo.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)    'Copy limit setting
                .BoxLimitSetting.Compare(objEditInfo.AuthUserSetting, objUserInfo.AuthUserSetting)

                .ReferSetting.Compare(objEditInfo.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                .AddressManualInputEnabled.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                .EnableAuthDevice.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                .EnableMobilePrint.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                .EnableUsbRead.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                .EnableWebBrowser.Compare(objEditInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                .EnableFileUpload.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableFileUpload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload)
                .EnableFileDownload.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableFileDownload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload)
                .AccountStopSetting.Compare( _
                    objEditInfo.AuthUserSetting.IsAccountStop, _
                    objUserInfo.AuthUserSetting.IsAccountStop)
                .EmpowermentAuthorityAdminSetting.Compare( _
                    objEditInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin, _
                    objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                .EmpowermentAuthorityBoxAdminSetting.Compare( _
                    objEditInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, _
                    objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                .CopyCustomPatternEnable.Compare( _
                    objEditInfo.AuthUserSetting.CopyCustomPattern.IsEnable, _
                    objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable)
                .ScanCustomPatternEnable.Compare( _
                    objEditInfo.AuthUserSetting.ScanCustomPattern.IsEnable, _
                    objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable)
                .CopyCustomPattern.Compare( _
                    objEditInfo.AuthUserSetting.CopyCustomPattern.CustomPattern, _
                    objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern)
                .ScanCustomPattern.Compare( _
                    objEditInfo.AuthUserSetting.ScanCustomPattern.CustomPattern, _
                    objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern)

                .CopyEnabledCheck2.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableCopy2, objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)
                .ScanEnabledCheck2.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableScan2, objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)
                .FaxEnabledCheck2.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                .PrintEnabledCheck2.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnablePrint2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)
                .PrintSendEnabledCheck2.Compare(objEditInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                .SynchronizedTrackEnable.Compare( _
                    objEditInfo.AuthUserSetting.IsSynchronizedTrack, _
                    objUserInfo.AuthUserSetting.IsSynchronizedTrack)
            End With
        Next
        ' An empty icon here tells SetList to leave each user's icon unchanged.
        objEditInfo.AuthUserSetting.IconID = originIconId

        Return objEditInfo

    End Function
#End Region

#Region "Return Origin Info"
    ''' <summary>
    ''' The DeviceDataB02 user collection is the baseline. Index i in it corresponds to index i in
    ''' the working collection for every position it holds.
    ''' </summary>
    Private Function GetOriginalCollection() As DataObjectV62.Device.UserAuth.CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection

    End Function

    ''' <summary>
    ''' Returns Nothing for any index past the last baseline entry. With 5 baseline users, index 5
    ''' or higher has no original.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV62.Device.UserAuth.CUserInfo
        If intIndex > Me.GetOriginalCollection().Count - 1 Then
            Return Nothing
        End If
        Return Me.GetOriginalCollection().Item(intIndex)
    End Function
#End Region

#Region "Edit Single User"
    ''' <summary>
    ''' Edits the one selected user with a baseline picked by state. Users in error and users
    ''' appended this session compare against a fresh default; others compare against a copy of
    ''' their DeviceDataB02 entry. On OK, the result is flagged, written back, the whole collection
    ''' is revalidated and the rows refresh. The buttons, focus and tree refresh run on cancel as
    ''' well.
    ''' </summary>
    Private Sub SingleEdit()
        Dim frmEdit As FEdit
        Dim intObjectIndex As Integer
        Dim objOriginalInfo As DataObjectV62.Device.UserAuth.CUserInfo
        frmEdit = New FEdit(m_ParameterInfo, m_DeviceInfo, True)
        intObjectIndex = Me.SelectedObjectIndex(0)
        With frmEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
            .ListIndex = intObjectIndex
            .EditUserInfo = Me.GetObject(intObjectIndex).Copy()
            If Me.GetObject(intObjectIndex).IsError() Then
                objOriginalInfo = New DataObjectV62.Device.UserAuth.CUserInfo()
                objOriginalInfo.SetDefault()
            ElseIf Me.GetObject(intObjectIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                objOriginalInfo = New DataObjectV62.Device.UserAuth.CUserInfo()
                objOriginalInfo.SetDefault()
            Else
                objOriginalInfo = Me.GetOriginalInfo(intObjectIndex).Copy()
            End If
            .OriginalUserInfo = objOriginalInfo
            ' The box count shown in the dialog is taken from the baseline user's name and server
            ' in the DeviceDataB02 box list, so a renamed user still shows its original boxes.
            .UserBoxCount = CUser.GetUserBoxCount(objOriginalInfo.AuthUserSetting.UserName, objOriginalInfo.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))  'Get AcquiredBoxNumber
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The same flag rule as in SetList: past the baseline's end means Appended, equal
                ' to its baseline means Registered, and anything else is Modified.
                If intObjectIndex + 1 > Me.GetOriginalCollection().Count Then
                    .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    If .EditUserInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                        .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .EditUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
                ' Writes through the default GetObject property, so the dialog's edited object
                ' replaces the user at that collection index.
                Me(intObjectIndex) = .EditUserInfo
                With m_DeviceInfo.DeviceData
                    ' Revalidates every working user against the settings and the DeviceDataB02
                    ' users, since a single edit can change how other entries check out.
                    CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
                End With
                GetDataCount()
                UpDateListView()
            End If
        End With
        SetButtonsEnabled()
        frmEdit.Dispose()
        frmEdit = Nothing
        lstUser.Focus()
        'updata device list count
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        'end updata device list count
    End Sub
#End Region

#Region "Get Data Count"
    ''' <summary>
    ''' CUser.DataCount fills the maximum, entry, empty and delete counts through its ByRef
    ''' arguments. The entry and empty counts are kept in fields for the button logic, and the label
    ''' is redrawn. It returns the entry count.
    ''' </summary>
    Private Function GetDataCount() As Integer

        Dim intMaxCount As Integer
        Dim intDeleteCount As Integer

        CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, _
                        myEntryCount, myEmptyCount, intDeleteCount)

        DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount

    End Function

    Private Sub DispEntryCount(ByVal intEntryCount As Integer, _
            ByVal intMaxCount As Integer)

        ' Example: 12 entries with a maximum of 100 and the unit " items" give "12 / 100 items".
        lblUserItemCount.Text = intEntryCount.ToString() & mySpltUnit & intMaxCount.ToString() & myItemUnit

    End Sub
#End Region

#Region "Update Box Status For Delete User"
    ''' <summary>
    ''' Changes the working DeviceData boxes whose attribute is "Private", that are not "Group"
    ''' boxes and whose creator name equals the user's name. "Delete" flags them Deleted; "Public"
    ''' flags them Modified, makes them public and clears the creator. Any other option changes
    ''' nothing. Returns True if at least one box changed.
    ''' </summary>
    Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As DataObjectV62.Device.UserAuth.CUserInfo, ByVal BoxOption As String) As Boolean
        Dim blnUpdated As Boolean = False
        Dim i As Integer
        Dim objDeviceBox As DataObjectV62.Device.CDeviceBox = m_DeviceInfo.DeviceData.DeviceBox
        For i = 0 To objDeviceBox.UserBoxList.Count - 1
            If objDeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute <> "Group" AndAlso _
                objDeviceBox.UserBoxList(i).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) AndAlso _
                objDeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                If BoxOption = "Delete" Then
                    objDeviceBox.UserBoxList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    blnUpdated = True
                ElseIf BoxOption = "Public" Then
                    objDeviceBox.UserBoxList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    objDeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                    objDeviceBox.UserBoxList(i).CreateInf.UserName = ""
                    blnUpdated = True
                End If
            End If
        Next
        Return blnUpdated
    End Function
#End Region

#Region "Remove some Users"
    ''' <summary>
    ''' Deletes the selected users in two passes. The first pass checks whether any selected user
    ''' owns boxes. If so, one dialog picks Delete or Public for all their boxes; otherwise a plain
    ''' yes/no confirmation is shown. The second pass removes or flags each user. Afterwards, Tags
    ''' are renumbered, the collection is revalidated and the view refreshes.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDelete_Acs.Click

        Dim i As Integer
        Dim j As Integer
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objOriginalInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim strAuthNo As String
        Dim objUserNames As New Hashtable
        Dim strErrMsg As String

        Dim bolNeedToUpdateBoxList As Boolean = False
        Dim bolUserBoxExist As Boolean = False
        Dim strBoxOption As String = String.Empty

        'At first , if selected user owner some box ,ask user do setting
        'The question is one time for one delete option
        For j = Me.lstUser.SelectedItems.Count() - 1 To 0 Step -1
            ' Stops at the first selected user that owns any box, since one owner is enough to
            ' need the box-option dialog.
            objUserInfo = Me.SelectedObject(j)
            If Me.CountOwnerBox(objUserInfo.AuthUserSetting.UserName) > 0 Then
                bolUserBoxExist = True
                Exit For
            End If
        Next
        If bolUserBoxExist Then
            Dim frmDelete As FDialogBoxDelete
            frmDelete = New FDialogBoxDelete(m_ParameterInfo, "")
            frmDelete.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
            frmDelete.ParentType = "user"
            If frmDelete.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If frmDelete.BOXDeleteOption Then
                    strBoxOption = "Delete"
                    ' Only the Delete choice sets UserTrackBoxDeleteON on the parameter object;
                    ' the Public choice leaves it unchanged.
                    m_ParameterInfo.UserTrackBoxDeleteON = True
                Else
                    strBoxOption = "Public"
                End If
            Else
                frmDelete.Dispose()
                Exit Sub
            End If
            frmDelete.Dispose()
        ElseIf myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        'After the question , start to delete the user and his all box
        'only put into box(delete ,scan and so on) no physical delte
        For j = Me.lstUser.SelectedItems.Count() - 1 To 0 Step -1
            ' The selection is walked from last to first. Removing a row for a new user then
            ' leaves the lower selected indices, which are still to be visited, unchanged.
            objUserInfo = Me.SelectedObject(j)

            'check the user count of one autno no over 150'
            If objUserInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
            objUserInfo.AuthUserSetting.AuthNo.Length > 0 AndAlso _
            Not objUserInfo.AuthUserSetting.AuthNo.Equals("0") AndAlso _
            CountOwnerBox(objUserInfo.AuthUserSetting.UserName) > 150 Then
                'can't delete save the name and the authno for report error message'
                objUserNames(objUserInfo.AuthUserSetting.AuthNo) = objUserInfo.AuthUserSetting.UserName
            Else

                objOriginalInfo = Me.GetOriginalInfo(Me.SelectedObjectIndex(j))
                strAuthNo = objUserInfo.AuthUserSetting.AuthNo
                ' A user with no DeviceDataB02 entry was added this session and is removed from
                ' the collection and the list. A user with an entry stays in the collection,
                ' flagged Deleted, with its box option recorded.
                If objOriginalInfo Is Nothing Then
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUserInfo)
                    i = lstUser.SelectedIndices(j)
                    lstUser.Items(i).Selected = False
                    lstUser.Items(i).Remove()
                Else
                    With objUserInfo
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        .AuthUserSetting.AuthNo = strAuthNo
                        ' When no dialog was shown because no selected user owned boxes, the box
                        ' option falls back to "Public".
                        If strBoxOption = String.Empty Then
                            strBoxOption = "Public"
                        End If
                        .AuthUserSetting.BoxOperation = strBoxOption
                        'deal the user's all box
                        bolNeedToUpdateBoxList = bolNeedToUpdateBoxList Or _
                                UpdataBoxStatus4DeleteUser(objUserInfo, strBoxOption)
                    End With
                End If
            End If
        Next
        'if exit user that box count over 150 ,delete this user failed
        'Report error message
        If objUserNames.Count > 0 Then
            strErrMsg = ""
            ' With two or more blocked users, one line per name is followed by a closing line.
            ' With one user, a single message carries that name. Both messages are formatted with
            ' 151 as an argument.
            If objUserNames.Count > 1 Then
                For Each strNameOfUserBox As String In objUserNames.Values
                    strErrMsg = strErrMsg & String.Format(CResource.GetResource("Message_Error_Users", "", ""), _
                                strNameOfUserBox) & vbCrLf
                Next
                myMessageBox.ShowErrorMsgJapanese(strErrMsg & _
                                     String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), _
                                    151), "")
            Else
                For Each strNameOfUserBox As String In objUserNames.Values
                    strErrMsg = strNameOfUserBox
                Next
                myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), _
                                    strErrMsg, 151), "")
            End If
        End If
        'Reset listItem Tag after delete badly design
        With m_DeviceInfo.DeviceData.Authentication
            ' Removals shift collection indices, so row i gets Tag i, as a string that CInt in
            ' GetObjectIndex reads back. This assumes the rows and the collection still match one
            ' to one and in order.
            If .UserCollection.Count > 0 Then
                For i = 0 To .UserCollection.Count - 1
                    Me.lstUser.Items(i).Tag = i.ToString()
                Next
            End If
        End With

        With m_DeviceInfo.DeviceData
            CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(m_DeviceInfo), .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
        End With
        GetDataCount()
        UpDateListView()
        SetButtonsEnabled()

        Me.lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)
    End Sub
#End Region

#Region "Return SelectedObject"
    ''' <summary>
    ''' The class's default property. Me(i) reads or replaces the working user at collection index
    ''' i, which is the Tag value, not a list row number.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV62.Device.UserAuth.CUserInfo
        Get
            Return m_DeviceInfo.DeviceData.Authentication.UserCollection(intObjectIndex)
        End Get
        Set(ByVal Value As DataObjectV62.Device.UserAuth.CUserInfo)
            m_DeviceInfo.DeviceData.Authentication.UserCollection(intObjectIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' CInt accepts both the Integer Tags set by DispListView and the string Tags set after a
    ''' delete.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when the list or the selection is empty, because SelectedObjectIndex then
    ''' returns -1.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV62.Device.UserAuth.CUserInfo
        Dim intObjectIndex As Integer
        intObjectIndex = Me.SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        End If
        Return Me.GetObject(intObjectIndex)
    End Function

    ''' <summary>
    ''' The argument is a position among the selected rows, for example 0 for the first selected
    ''' row, not a row number in the list.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If Me.lstUser.Items.Count = 0 Then Return -1
        If Me.lstUser.SelectedItems.Count = 0 Then Return -1
        Return Me.GetObjectIndex(Me.lstUser.SelectedItems(intSelectedIndex))
    End Function
#End Region

#Region "Button && CheckBox CanEnabled"
    ''' <summary>
    ''' Sets the buttons and menus from the selection and the data state. Add needs the device
    ''' authentication type and a non-zero empty count. Edit, delete and copy are off with no
    ''' selection, on for one existing user that is not deleted, and with several rows edit needs
    ''' all rows to be entries. Paste needs the device type, clipboard users and free slots. Copy is
    ''' turned off if any selected user has an error flag.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim blnIsExistSelectedRow As Boolean
        Dim blnDeleted As Boolean
        Dim eDataEmptyStatus As CParameterInfo.DataEmptyStatus
        Dim eDataExistStatus As CParameterInfo.DataExistStatus

        eDataEmptyStatus = Me.GetEmptyUnder()
        Select Case Me.lstUser.SelectedItems.Count
            Case Is = 0
                Me.SetEnabledEditButton(False)
                Me.SetEnabledDeleteButton(False)
                Me.SetEnabledAddButton((Me.IsAuthTypeDevice) And (Me.IsDataFull))
                Me.SetEnabledCopyButton(False)
            Case Is = 1
                ' 异常用户不允许修改
                Dim info As DataObjectV62.Device.UserAuth.CUserInfo
                GetSelectedRowStatus(eDataExistStatus, blnIsExistSelectedRow, blnDeleted)
                info = Me.SelectedObject(0)
                ' Edit, delete and copy are offered only for an existing user; an empty or missing
                ' slot keeps them off.
                If Not Me.SelectedObject(0) Is Nothing AndAlso info.IsExist Then
                    If blnDeleted Then
                        Me.SetEnabledEditButton(False)
                        Me.SetEnabledDeleteButton(False)
                        Me.SetEnabledAddButton((Me.IsAuthTypeDevice) And (Me.IsDataFull))
                        Me.SetEnabledCopyButton(False)
                    Else
                        Me.SetEnabledEditButton(True)
                        Me.SetEnabledDeleteButton(True)
                        Me.SetEnabledAddButton((Me.IsAuthTypeDevice) And (Me.IsDataFull))
                        Me.SetEnabledCopyButton(True)
                    End If
                Else
                    Me.SetEnabledEditButton(False)
                    Me.SetEnabledDeleteButton(False)
                    Me.SetEnabledAddButton((Me.IsAuthTypeDevice) And (Me.IsDataFull))
                    Me.SetEnabledCopyButton(False)
                End If
            Case Else
                GetSelectedRowStatus(eDataExistStatus, blnIsExistSelectedRow, blnDeleted)
                ' With several rows, Edit needs every selected row to be an entry and none
                ' deleted, while Delete and Copy only need none deleted.
                Me.SetEnabledEditButton((blnIsExistSelectedRow) And (Not blnDeleted))
                Me.SetEnabledDeleteButton(Not blnDeleted)
                Me.SetEnabledAddButton((Me.IsAuthTypeDevice) And (Me.IsDataFull))
                Me.SetEnabledCopyButton(Not blnDeleted)
        End Select

        Me.SetEnabledPasteButton((Me.IsAuthTypeDevice) And (Me.IsExistCopyData(eDataEmptyStatus)))
        Me.SetEnabledSetDispItemButton(True)

        If Me.isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If

    End Sub

    ''' <summary>
    ''' No free slots maps to LimitOver, which makes IsExistCopyData refuse pasting.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not Me.IsDataFull() Then Return CParameterInfo.DataEmptyStatus.LimitOver
        Return CParameterInfo.DataEmptyStatus.Normal

    End Function

    ''' <summary>
    ''' True as soon as any selected user is flagged OnError or OnErrorDuplicate. It is used to keep
    ''' Copy off for erroneous data.
    ''' </summary>
    Private Function isSelectedErrorData() As Boolean
        Dim objListViewItem As ListViewItem
        For Each objListViewItem In Me.lstUser.SelectedItems
            Select Case Me.GetObject(Me.GetObjectIndex(objListViewItem)).EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate, Device.Common.CEnumDefine.EEditFlag.OnError
                    Return True
            End Select
        Next
        Return False
    End Function

    ''' <summary>
    ''' An empty user clipboard always gives False. Otherwise Normal gives True and LimitOver False,
    ''' and any other value ends the function without a Return, which gives False, the Boolean
    ''' default.
    ''' </summary>
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then Return False
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Maps Normal to True and LimitOver to False; other values fall through to the Boolean default
    ''' of False.
    ''' </summary>
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
        End Select
    End Function

    ''' <summary>
    ''' ExistEntryData maps to True and NoEntryData to False; other values return the Boolean
    ''' default of False.
    ''' </summary>
    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.NoEntryData
                Return False
            Case CParameterInfo.DataExistStatus.ExistEntryData
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Returns True whenever at least one free slot remains, so True here means a user can still be
    ''' added.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If Me.myEmptyCount = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Summarises the selection through three ByRef results. If any selected object is Nothing, all
    ''' three report nothing and the method returns at once. Example: 3 selected users with 2
    ''' entries, 3 existing and 1 deleted give ExistEntryData, bolAllEdited False and bolDeleted
    ''' True.
    ''' </summary>
    Private Sub GetSelectedRowStatus( _
        ByRef objDataExist As CParameterInfo.DataExistStatus, _
        ByRef bolAllEdited As Boolean, _
        ByRef bolDeleted As Boolean)

        Dim i As Integer
        Dim intEntryCount As Integer = 0
        Dim intExistCount As Integer = 0
        Dim intDeleteCount As Integer = 0
        For i = 0 To Me.lstUser.SelectedItems.Count - 1
            If Me.SelectedObject(i) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            Else
                With Me.SelectedObject(i)
                    If .IsEntry() Then intEntryCount = intEntryCount + 1
                    If .IsExist() Then intExistCount = intExistCount + 1
                    If .IsDeleted() Then intDeleteCount = intDeleteCount + 1
                End With
            End If
        Next
        If intExistCount = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
        End If
        If intEntryCount = Me.lstUser.SelectedItems.Count() Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        If intDeleteCount > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If
    End Sub

    ''' <summary>
    ''' Each enable helper keeps three controls in step: the view's button, its context-menu item
    ''' and the matching menu item on the main device view.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        Me.btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        Me.btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        Me.btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        Me.btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' Copy has no button on this view, so only the context menu and the main menu are switched.
    ''' </summary>
    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        Me.ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub
#End Region

#Region "lstUser_KeyUp"
    ''' <summary>
    ''' Keyboard navigation can change the selection, so the buttons are re-evaluated after each key
    ''' release.
    ''' </summary>
    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region "lstUser_MouseUp"
    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SetButtonsEnabled()
    End Sub
#End Region

#Region "Double Click"
    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so a disabled Edit button
    ''' also blocks editing by double-click.
    ''' </summary>
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub
#End Region

#End Region

#Region "Public Method"

#Region "Clear Counter Process"
    ''' <summary>
    ''' Clears counters for the selected users, or for all users when nothing is selected. The
    ''' shared settings object receives the target, the number of users with each limit on and the
    ''' data count before the dialog opens. On OK, each target user is updated and its row redrawn.
    ''' </summary>
    Public Sub ClearCounterProcess()
        Dim i As Integer
        Dim frmCounterClear As FCounterClear
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If
        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            ' The target and the counts are properties passed ByRef, and Visual Basic copies them
            ' back into the settings object after GetCountType returns.
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With
        frmCounterClear = New FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        With frmCounterClear
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' In the all-items case, row i and collection index i are used together,
                        ' which relies on rows being in collection order.
                        For i = 0 To Me.lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me(i))
                            Me.DispListViewItem(Me.lstUser.Items(i))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For i = 0 To Me.lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(i))
                            Me.DispListViewItem(Me.lstUser.SelectedItems(i))
                        Next
                End Select
            End If
        End With
        SetButtonsEnabled()
        frmCounterClear.Dispose()
        frmCounterClear = Nothing
        Me.lstUser.Focus()
        'updata device list count
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        'end updata device list count
    End Sub
#End Region

#Region "Counter Limit Setting Process"
    ''' <summary>
    ''' Works like ClearCounterProcess, but the dialog sets counter limits, and each update also
    ''' receives the authentication UserAndTrack setting.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()
        Dim i As Integer
        Dim frmCounterLimit As FCounterLimit
        If Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If
        With myResultCounterLimitSetting
            .SelectedItemCount = Me.lstUser.SelectedItems.Count
            If .SelectedItemCount > 0 Then
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If
            Me.GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With
        frmCounterLimit = New FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        With frmCounterLimit
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        For i = 0 To Me.lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me(i), _
                                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Me.DispListViewItem(Me.lstUser.Items(i))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For i = 0 To Me.lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(i), _
                                    m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            Me.DispListViewItem(Me.lstUser.SelectedItems(i))
                        Next
                End Select
            End If
        End With
        SetButtonsEnabled()
        frmCounterLimit.Dispose()
        frmCounterLimit = Nothing
        Me.lstUser.Focus()
        'updata device list count
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        'end updata device list count
    End Sub

    ''' <summary>
    ''' Counts the target users whose total, colour and black-and-white limits are switched on, and
    ''' reports how many users are targeted. Example: 4 selected users with total limits on for 2
    ''' and colour limits on for 1 give 2, 1, 0 and a data count of 4.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                ByRef intTotalLimitOnCount As Integer, _
                ByRef intColorLimitOnCount As Integer, _
                ByRef intBwLimitOnCount As Integer, _
                ByRef intDataCount As Integer)

        Dim i As Integer

        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0
        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = Me.lstUser.Items.Count
                For i = 0 To Me.lstUser.Items.Count - 1
                    With Me(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then intTotalLimitOnCount = intTotalLimitOnCount + 1
                        If .ColorPrint.IsLimitOn Then intColorLimitOnCount = intColorLimitOnCount + 1
                        If .BwPrint.IsLimitOn Then intBwLimitOnCount = intBwLimitOnCount + 1
                    End With
                Next
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = Me.lstUser.SelectedItems.Count
                For i = 0 To Me.lstUser.SelectedItems.Count - 1
                    With Me.SelectedObject(i).AuthUserSetting
                        If .TotalPrint.IsLimitOn Then intTotalLimitOnCount = intTotalLimitOnCount + 1
                        If .ColorPrint.IsLimitOn Then intColorLimitOnCount = intColorLimitOnCount + 1
                        If .BwPrint.IsLimitOn Then intBwLimitOnCount = intBwLimitOnCount + 1
                    End With
                Next
        End Select
    End Sub
#End Region

#Region "ListView ContextMenu"
    ''' <summary>
    ''' The context-menu items reuse the button handlers through PerformClick, so they follow the
    ''' same enabled state and the same dispatch.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Pastes clipboard users that CUser.GetPasteEnableData accepts for this device. Starting at
    ''' the first selected row, or past the end when nothing is selected, each user either
    ''' overwrites the next non-existing slot or is appended until the maximum is reached. Every
    ''' pasted user is validated. The list is then rebuilt and the previous selection restored.
    ''' </summary>
    Public Sub PasteProcess()
        Dim intCount As Integer
        Dim intDataCount As Integer
        Dim intEmptyCount As Integer
        Dim intSearchIndex As Integer = -1
        Dim intAddIndex As Integer
        Dim e As Device.Common.CEnumDefine.EEditFlag
        Dim objPasteUserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection = CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                    m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), m_DeviceInfo, Me.m_DeviceManagementInfo)

        Dim strAuthNo As String
        Dim intTargetObjectIndex As Integer
        Dim intMaxCount As Integer
        Dim i As Integer
        Dim intCnt As Integer
        Dim strError As String = ""
        ' The upper bound equals the number of selected rows, and slot 0 is not filled. With 3
        ' rows selected, the bounds are 0 to 3 and slots 1 to 3 hold their row numbers.
        Dim listSelectIndexs(Me.lstUser.SelectedItems.Count()) As Integer

        ' When some copied users cannot be pasted, the operator is asked whether to go on. No
        ' cancels, and an empty usable set ends the paste either way.
        If objPasteUserInfoCollection.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        If objPasteUserInfoCollection.Count = 0 Then Exit Sub

        If (lstUser.SelectedItems.Count() = 0) Then
            ' The target is a row number, and SearchPasteItemByList returns row numbers that are
            ' then used as collection indices, which relies on rows being in collection order.
            intTargetObjectIndex = Me.lstUser.Items.Count()
        Else
            intTargetObjectIndex = Me.lstUser.SelectedIndices(0)
        End If

        For i = 0 To Me.lstUser.SelectedItems.Count() - 1
            listSelectIndexs(i + 1) = Me.lstUser.SelectedIndices(i)
        Next

        CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, intDataCount, intEmptyCount, intCnt)

        For intCount = 0 To objPasteUserInfoCollection.Count - 1
            intSearchIndex = SearchPasteItemByList(intTargetObjectIndex)
            With m_DeviceInfo.DeviceData.Authentication.UserCollection
                If intSearchIndex < 0 Then
                    ' At the maximum, the loop ends and the remaining clipboard users are not
                    ' pasted.
                    If intDataCount >= intMaxCount Then Exit For
                    .Add(objPasteUserInfoCollection.Item(intCount).Copy())
                    intDataCount = intDataCount + 1
                    intAddIndex = .Count - 1
                    ' An appended user's AuthNo is the new collection count as text. With 10
                    ' users, the appended one becomes the 11th and gets "11".
                    strAuthNo = (m_DeviceInfo.DeviceData.Authentication.UserCollection.Count).ToString
                    e = Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    intAddIndex = intSearchIndex
                    ' An overwritten slot keeps its existing AuthNo and is flagged Modified rather
                    ' than Appended.
                    strAuthNo = .Item(intAddIndex).AuthUserSetting.AuthNo
                    e = Device.Common.CEnumDefine.EEditFlag.Modified
                    .Item(intAddIndex) = objPasteUserInfoCollection.Item(intCount).Copy()
                End If
                With .Item(intAddIndex)
                    .AuthUserSetting.AuthNo = strAuthNo
                    .EditFlag = e
                    .IsExecuteCounterClear = False
                End With
                If CUser.Validator(.Item(intAddIndex), _
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                             m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                intAddIndex, _
                                m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                strError, _
                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                    .Item(intAddIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.OnError
                End If
            End With
            ' After an overwrite, the next search starts at the following row. The list is not
            ' rebuilt inside the loop, so appended users are never searched. Once a search finds
            ' no slot, every later clipboard user is appended.
            If intSearchIndex >= 0 Then intTargetObjectIndex = intSearchIndex + 1
        Next
        DispListView()
        Me.lstUser.SelectedItems.Clear()
        ' UBound is 0 when nothing was selected, so no row is reselected. Otherwise the saved row
        ' numbers are selected again after the rebuild.
        If UBound(listSelectIndexs) > 0 Then
            For i = 1 To UBound(listSelectIndexs)
                Me.lstUser.Items(listSelectIndexs(i)).Selected = True
            Next
        End If
        GetDataCount()

        SetButtonsEnabled()

        Me.lstUser.Focus()

        'updata device list count
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        'end updata device list count
    End Sub
    ''' <summary>
    ''' Returns the first row at or after the given row whose user does not exist, or -1 when there
    ''' is none or the start is past the last row.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim i As Integer
        If intFirstListIndex <= Me.lstUser.Items.Count - 1 Then
            For i = intFirstListIndex To Me.lstUser.Items.Count - 1
                If Not Me.GetObject(Me.GetObjectIndex(Me.lstUser.Items(i))).IsExist Then Return i
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Copies each selected entry to the user clipboard. When track settings are not visible for
    ''' this device, the copy's track ID and name are cleared. Otherwise, a copy with any track
    ''' value is marked as synchronized. The refer-licence update runs on the growing collection
    ''' after each add. The buttons are refreshed afterwards so that Paste reflects the new
    ''' clipboard.
    ''' </summary>
    Public Sub CopyProcess()
        Dim i As Integer
        Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo
        Dim objUserInfoCollection As New DataObjectV62.Device.UserAuth.CUserInfoCollection()
        For i = 0 To Me.lstUser.SelectedItems.Count() - 1
            objUserInfo = Me.SelectedObject(i).Copy()
            If objUserInfo.IsEntry() Then
                If Not CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                    objUserInfo.AuthUserSetting.TrackID = ""
                    objUserInfo.AuthUserSetting.TrackName = ""
                ElseIf (Not String.IsNullOrEmpty(objUserInfo.AuthUserSetting.TrackID) OrElse _
                    Not String.IsNullOrEmpty(objUserInfo.AuthUserSetting.TrackName)) Then
                    objUserInfo.AuthUserSetting.IsSynchronizedTrack = True
                End If
                objUserInfoCollection.Add(objUserInfo)
                CUser.updateForReffer( _
                    objUserInfoCollection, _
                    m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            End If
        Next
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objUserInfoCollection)
        SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

#End Region

    ''' <summary>
    ''' The optional flag is inverted when passed to IsAuthTypeServer: True asks with False, and
    ''' False asks with True. The result is the negation of that answer.
    ''' </summary>
    Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean

        If blnIncludeDeviceAndServer Then
            Return Not (m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))
        End If

        Return Not (m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, True))

    End Function

    Private Sub btnICCard_Click(sender As Object, e As EventArgs) Handles btnICCard.Click
        Call CardIdSerialRead()

    End Sub

    ''' <summary>
    ''' Reads IC card IDs for all users in one dialog. It does nothing unless card authentication is
    ''' on and a usable driver is installed. Row-ordered lists of AuthNos, names, card IDs and empty
    ''' card types go to the dialog. On OK, each row whose returned ID differs from its
    ''' DeviceDataB02 entry, or that has no entry, gets the new ID, card type and device auth
    ''' method.
    ''' </summary>
    Public Sub CardIdSerialRead()
        Dim strCardId As String
        Dim strCardType As String

        If Not m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then
            Exit Sub
        End If

        ' ICカード情報連続読込み
        Dim frmICCardSerialRead As New DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead()
        frmICCardSerialRead.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

        ' 利用可能なドライバがインストールされていない場合
        If frmICCardSerialRead.IsInstalled = False Then
            frmICCardSerialRead.Dispose()
            Exit Sub
        End If

        '認証情報からユーザIDとユーザ氏名の一覧を作成
        Dim objAuthNoList As New System.Collections.Specialized.StringCollection()
        For Each objListViewItem As ListViewItem In Me.lstUser.Items

            ' ユーザ情報を取得
            Dim objUserBase As DataObjectV62.Device.UserAuth.CUserInfo = Me(Me.GetObjectIndex(objListViewItem))
            ' The AuthNo list is built in a separate pass over the same rows, so its positions
            ' match the name, card ID and card type lists.
            objAuthNoList.Add(objUserBase.AuthUserSetting.AuthNo)
        Next

        Dim objUserNameList As New System.Collections.Specialized.StringCollection()
        Dim objCardIDList As New System.Collections.Specialized.StringCollection()
        Dim objCardTypeList As New System.Collections.Specialized.StringCollection()
        For Each objListViewItem As ListViewItem In Me.lstUser.Items

            ' ユーザ情報を取得
            Dim objUserBase As DataObjectV62.Device.UserAuth.CUserInfo = Me(Me.GetObjectIndex(objListViewItem))

            objUserNameList.Add(objUserBase.AuthUserSetting.UserName)
            objCardIDList.Add(objUserBase.UserAuthData.AuthData)
            ' Card types start as empty strings, and the dialog's values are read back after OK.
            objCardTypeList.Add("")
        Next
        frmICCardSerialRead.AuthNoList = objAuthNoList
        frmICCardSerialRead.UserNameList = objUserNameList
        frmICCardSerialRead.CardTypeList = objCardTypeList
        frmICCardSerialRead.CardIDList = objCardIDList
        ' The private card setting is taken from the DeviceDataB02 auth-device settings.
        frmICCardSerialRead.PrivateCardSetting = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData
        If (frmICCardSerialRead.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then

            Dim objUserBase As DataObjectV62.Device.UserAuth.CUserInfo
            ' OK時
            For Each objListViewItem As ListViewItem In Me.lstUser.Items
                ' ユーザ情報を取得
                objUserBase = Me(Me.GetObjectIndex(objListViewItem))
                Dim objOriginalInfo As DataObjectV62.Device.UserAuth.CUserInfo = GetOriginalInfo(GetObjectIndex(objListViewItem))
                ' Results are matched back by row through the parallel lists.
                strCardId = objCardIDList(objListViewItem.Index)
                strCardType = objCardTypeList(objListViewItem.Index)
                ' Example: a user whose baseline card ID is "A1" and whose returned ID is "A1" is
                ' left untouched, while a returned "B2" replaces the ID, card type and method.
                If objOriginalInfo Is Nothing OrElse Not strCardId.Equals(objOriginalInfo.UserAuthData.AuthData) Then
                    objUserBase.UserAuthData.AuthData = strCardId
                    objUserBase.UserAuthData.CardType = strCardType
                    objUserBase.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                    ' Only users with an original entry that now differ from it are flagged Modified.
                    ' Users added in this session keep their current flag.
                    If objOriginalInfo IsNot Nothing AndAlso Not (GetOriginalInfo(GetObjectIndex(objListViewItem))).Equals(objUserBase) Then
                        objUserBase.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                    ' Stores the updated user back at its collection index through the default
                    ' property.
                    Me.GetObject(Me.GetObjectIndex(objListViewItem)) = objUserBase
                End If


            Next
            UpDateListView()
            SetButtonsEnabled()
            'updata device list count
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End If
        frmICCardSerialRead.Dispose()
    End Sub

    ''' <summary>
    ''' Counts the working DeviceData boxes whose owner matches the name. An empty or Nothing name,
    ''' or no matching list from ItemByOwner, gives 0.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer
        If sUserName Is Nothing OrElse sUserName.Length = 0 Then
            Return 0
        End If
        Dim userBoxList As DataObjectV62.Device.Box.CUserBoxList = Nothing
        userBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If userBoxList Is Nothing Then
            Return 0
        End If
        Return userBoxList.Count
    End Function

#End Region

End Class
End Namespace
