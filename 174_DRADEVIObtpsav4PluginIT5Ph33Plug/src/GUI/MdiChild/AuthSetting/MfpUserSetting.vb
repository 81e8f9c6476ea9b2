' Lists the device's authentication users and lets the user add, edit and delete them. Every
' change is written straight into the user collection of m_DeviceInfo. The constructor builds the
' layout, fixes the column set once from the mono setting and fills the list. Each handler that
' changes the collection then calls DispListView to rebuild the rows and
' m_ParameterInfo.UpdateTree to refresh the tree. Each row's Tag is its collection index, and
' changes are kept in EditFlag instead of removing entries, so the indices behind the rows stay
' valid.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' The user list of the authentication settings: one row per registered user; Add and Edit open
    ''' the user editor (173's), Delete marks the selected users deleted.
    ''' </summary>
    Public Class MfpUserSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitleUser As New Label With {.Name = "lblTitleUser", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblUserItemCount As New Label With {.Name = "lblUserItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        Friend WithEvents lstUser As New ListView With {.Name = "lstUser", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        Friend WithEvents btnAdd_AcsD As New Button With {.Name = "btnAdd_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 116, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 224, .Top = 6, .Width = 100}
        Private ReadOnly myListColumn As MainControl.CListView.CListColumnCollection

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV67.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {lblTitleUser, lblUserItemCount})
            pnlButton.Controls.AddRange(New Control() {btnAdd_AcsD, btnEdit_AcsD, btnDelete_Acs})
            ' The list is added first so that, under WinForms docking, its Fill is laid out after
            ' the top and bottom panels and fills only the space between them.
            Me.Controls.AddRange(New Control() {lstUser, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' Unlike the track list, the column set here depends only on whether the machine is
            ' mono, and it is built once for the life of the view.
            myListColumn = Utility.CUser.CreateListColumns(m_DeviceInfo.IsMonoMachine)
            Utility.CUser.ResetListColumns(myListColumn, lstUser)
            DispListView()
        End Sub

        ''' <summary>
        ''' Fetched from the device data on each use; edits through it change the device's own
        ''' collection.
        ''' </summary>
        Private ReadOnly Property UserCollection() As DataObjectV67.Device.UserAuth.CUserInfoCollection
            Get
                Return m_DeviceInfo.DeviceData.Authentication.UserCollection
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the rows from the device data, each visible column filled by its item number; a
        ''' row's Tag is its index in the collection.
        ''' </summary>
        Public Sub DispListView()
            ' BeginUpdate and EndUpdate hold back repainting until every row is in.
            lstUser.BeginUpdate()
            lstUser.Items.Clear()
            For i As Integer = 0 To UserCollection.Count - 1
                Dim objUser As DataObjectV67.Device.UserAuth.CUserInfo = UserCollection(i)
                ' Users that are not registered or are marked deleted are skipped, but i keeps
                ' counting them. With [Deleted, Registered], the single row gets Tag 1, its true
                ' index in the collection.
                If objUser.EditFlag = CEnumDefine.EEditFlag.NotRegistered OrElse objUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' Item number 0 is always used for the first cell. The remaining cells follow the
                ' visible columns from index 1 on, so hidden columns add no subitem and the cells
                ' stay lined up.
                Dim item As New ListViewItem(GetItemData(objUser, 0)) With {.Tag = i}
                For j As Integer = 1 To myListColumn.Count - 1
                    If myListColumn(j).ColumnVisible Then item.SubItems.Add(GetItemData(objUser, myListColumn(j).ItemNo))
                Next
                lstUser.Items.Add(item)
            Next
            lstUser.EndUpdate()
            Dim intMax, intEntry, intEmpty, intError As Integer
            ' The label shows registered users against the maximum, for example "12 / 1000".
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMax, intEntry, intEmpty, intError)
            lblUserItemCount.Text = intEntry.ToString() & " / " & intMax.ToString()
        End Sub

        ''' <summary>The text of a user's cell in the column of the item number (Utility.CUser's SUBITEM constants).</summary>
        Private Function GetItemData(ByVal objUser As DataObjectV67.Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
            With objUser.AuthUserSetting
                Select Case intItemNo
                    Case Utility.CUser.SUBITEM_EDIT_MODE
                        Return m_ParameterInfo.GetStatusMessage(objUser.EditFlag)
                    Case Utility.CUser.SUBITEM_NAME
                        ' Under server authentication a user is named with their server.
                        If m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, True) AndAlso .ServerName <> "" Then Return .UserName & " - " & .ServerName
                        Return .UserName
                    Case Utility.CUser.SUBITEM_ADDRESS
                        Return .Address
                    Case Utility.CUser.SUBITEM_PRINT_ENABLED
                        Return m_ParameterInfo.GetUserPrintEnabled(objUser.AuthUserSetting)
                    Case Utility.CUser.SUBITEM_ENABLED_COPY
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableCopy2)
                    Case Utility.CUser.SUBITEM_ENABLED_SCAN
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableScan2)
                    Case Utility.CUser.SUBITEM_ENABLED_FAX
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableFaxSend2)
                    Case Utility.CUser.SUBITEM_ENABLED_BOX
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableBox)
                    Case Utility.CUser.SUBITEM_ENABLED_PRINT
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnablePrint2)
                    Case Utility.CUser.SUBITEM_ENABLED_PRINT_SEND
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnablePrintSend2)
                    Case Utility.CUser.SUBITEM_TOTAL_LIMIT
                        ' The total counter depends on the mono setting. The colour and
                        ' black-and-white counters below follow the UserAndTrack authentication
                        ' setting.
                        Return m_ParameterInfo.GetCounterLimit(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objUser.AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                    Case Utility.CUser.SUBITEM_COLOR_LIMIT_MANAGE
                        Return m_ParameterInfo.GetCounterLimit(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objUser.AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case Utility.CUser.SUBITEM_BW_LIMIT_MANAGE
                        Return m_ParameterInfo.GetCounterLimit(.BwPrint.IsLimitOn, .BwPrint.Limit, objUser.AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case Utility.CUser.SUBITEM_BOX_OWNERNUMBER
                        ' Box ownership is matched on both user name and server name. The
                        ' server-type check here passes False, not the True used for the name
                        ' column.
                        Return Utility.CUser.GetUserBoxCount(.UserName, .ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)).ToString()
                    Case Utility.CUser.SUBITEM_BOX_LIMIT_MANAGE
                        Return m_ParameterInfo.GetBoxLimit(.BoxNumberLimit.IsLimitOn, .BoxNumberLimit.Limit)
                    Case Utility.CUser.SUBITEM_SCANTOUSB_LIMIT_MANAGE
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableScanToUsb)
                    Case Utility.CUser.SUBITEM_ADDRESSMANUALINPUT_MANAGE
                        Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.FunctionLimit.EnableAddressManualInput)
                    Case Utility.CUser.SUBITEM_ENABLE_AUTHDEVICE
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableAuthDevice)
                    Case Utility.CUser.SUBITEM_MOBILE_PRINT
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableMobilePrint)
                    Case Utility.CUser.SUBITEM_ENABLE_WEBBROWSER
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableWebBrowser)
                    Case Utility.CUser.SUBITEM_ENABLE_FILEUPLOAD
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableFileUpload)
                    Case Utility.CUser.SUBITEM_ENABLE_FILEDOWNLOAD
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableFileDownload)
                    Case Utility.CUser.SUBITEM_ENABLE_USBTOBOX
                        Return m_ParameterInfo.GetFunctionEnabled(.FunctionLimit.IsEnableUsbRead)
                    Case Utility.CUser.SUBITEM_ACCOUNT_STOP
                        ' Only the exact text "On" uses the parameter info's indexer; every other
                        ' value is passed to AccountNonStop.
                        Return If(.AccountStop = "On", m_ParameterInfo(.AccountStop), m_ParameterInfo.AccountNonStop(.AccountStop))
                    Case Else
                        ' Unknown item numbers give an empty cell instead of an error.
                        Return ""
                End Select
            End With
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit opens one user, so it needs exactly one selected row; Delete accepts one or
            ' more.
            btnEdit_AcsD.Enabled = lstUser.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstUser.SelectedItems.Count > 0
        End Sub

        Private Sub lstUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstUser.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' Adds a user made from a user template (the default one where the program applies it
        ''' at once, else the one picked in the template list), edited in the user editor.
        ''' </summary>
        Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd_AcsD.Click
            ' With auto-apply on, the default entry of the user template list is converted at
            ' once, with no dialog.
            Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
            Dim objNewUser As DataObjectV67.Device.UserAuth.CUserInfo = Nothing
            If objTemplate.UserTemplateAutoApply Then
                objNewUser = DataConvertV67.UnityToUnity.V20toV67.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateList(objTemplate.UserTemplateList.DefaultIndex).Template, Nothing, CParameterInfo.GetAppOption())
            Else
                Using objList As New Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
                    ' Cancelling the template list leaves objNewUser as Nothing, and the add stops
                    ' at the guard below.
                    If objList.ShowDialog() = DialogResult.OK Then objNewUser = DataConvertV67.UnityToUnity.V20toV67.UserAuth.CUser.ConvertItem(objList.SelectedTemplate.Template, Nothing, CParameterInfo.GetAppOption())
                End Using
            End If
            If objNewUser Is Nothing Then Return
            ' The new user's refer-group list is initialised before the editor opens.
            Utility.CUser.InitReferGroupList(objNewUser)
            objNewUser.IsDisplayValue = False
            Using objEdit As New Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                ' The shown row count, not the collection count, is given as the new user's
                ' position.
                objEdit.ListIndex = lstUser.Items.Count
                ' The editor gets a Copy() of the device's track collection together with two
                ' separate copies of the new user, one to edit and one as the starting value.
                objEdit.TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                objEdit.EditUserInfo = objNewUser.Copy()
                objEdit.OriginalUserInfo = objNewUser.Copy()
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Only on OK is the user flagged Appended, shown with its values again and
                    ' added to the end of the collection.
                    objEdit.EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                    objEdit.EditUserInfo.IsDisplayValue = True
                    UserCollection.Add(objEdit.EditUserInfo)
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Bound to double-click as well; a double-click with no row or several rows selected is
        ''' ignored by the guard.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstUser.DoubleClick
            If lstUser.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstUser.SelectedItems(0).Tag)
            Using objEdit As New Setting.Authentication.User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                objEdit.ListIndex = intIndex
                objEdit.TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                ' The stored user is copied before editing, so a cancelled editor changes nothing.
                objEdit.EditUserInfo = UserCollection(intIndex).Copy()
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' A Registered user becomes Modified. An Appended user keeps Appended, so a
                    ' user that has not been saved yet stays new.
                    If objEdit.EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                    ' The result goes back into the same collection index that the row's Tag
                    ' named.
                    UserCollection(intIndex) = objEdit.EditUserInfo
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            For Each item As ListViewItem In lstUser.SelectedItems
                ' Deleted users stay in the collection with the Deleted flag, so the remaining
                ' Tags in the selection still match their entries; the rebuilt list leaves them
                ' out.
                UserCollection(CInt(item.Tag)).EditFlag = CEnumDefine.EEditFlag.Deleted
            Next
            DispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
