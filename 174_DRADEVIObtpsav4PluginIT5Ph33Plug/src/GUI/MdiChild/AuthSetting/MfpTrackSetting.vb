' Lists the device's account tracks and lets the user add, edit and delete them, writing every
' change straight into the authentication track collection of m_DeviceInfo. The constructor builds
' the layout, fixes the column set once and fills the list. Each handler that changes the
' collection then calls DispListView to rebuild the rows and m_ParameterInfo.UpdateTree to refresh
' the tree. Every row carries its collection index in Tag, which is how Edit and Delete find the
' entry behind a selection. A change is recorded in the entry's EditFlag instead of removing the
' entry, so those indices stay valid.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' The account-track list of the authentication settings: one row per registered track
    ''' (its password masked first where the device counts by password); Add and Edit open the
    ''' track editor (173's), Delete marks the selected tracks deleted.
    ''' </summary>
    Public Class MfpTrackSetting
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitleTrack As New Label With {.Name = "lblTitleTrack", .Left = 8, .Top = 6, .AutoSize = True}
        Friend lblTrackItemCount As New Label With {.Name = "lblTrackItemCount", .Left = 300, .Top = 6, .AutoSize = True}
        Friend WithEvents lstTrack As New ListView With {.Name = "lstTrack", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 36}
        Friend WithEvents btnAdd_AcsD As New Button With {.Name = "btnAdd_AcsD", .Left = 8, .Top = 6, .Width = 100}
        Friend WithEvents btnEdit_AcsD As New Button With {.Name = "btnEdit_AcsD", .Left = 116, .Top = 6, .Width = 100}
        Friend WithEvents btnDelete_Acs As New Button With {.Name = "btnDelete_Acs", .Left = 224, .Top = 6, .Width = 100}
        Private ReadOnly myListColumn As MainControl.CListView.CListColumnCollection

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV67.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            pnlTitle.Controls.AddRange(New Control() {lblTitleTrack, lblTrackItemCount})
            pnlButton.Controls.AddRange(New Control() {btnAdd_AcsD, btnEdit_AcsD, btnDelete_Acs})
            ' lstTrack is added first, so in WinForms docking it is laid out last, and its Fill
            ' takes only the space the top and bottom panels leave.
            Me.Controls.AddRange(New Control() {lstTrack, pnlTitle, pnlButton})
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' The columns depend on the track type; they are set once, as a column sized to its
            ' header (-2) set again on the shown list takes its whole width.
            myListColumn = Utility.CTrack.CreateListColumns(m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo), m_DeviceInfo.IsMonoMachine)
            Utility.CTrack.ResetListColumns(myListColumn, lstTrack)
            DispListView()
        End Sub

        ''' <summary>
        ''' Read anew on every use, so Add, Edit and Delete write into the device data itself; the
        ''' list is only a view of it.
        ''' </summary>
        Private ReadOnly Property TrackCollection() As DataObjectV67.Device.UserAuth.CTrackInfoCollection
            Get
                Return m_DeviceInfo.DeviceData.Authentication.TrackCollection
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the rows from the device data, each visible column filled by its item number; a
        ''' row's Tag is its index in the collection.
        ''' </summary>
        Public Sub DispListView()
            ' BeginUpdate and EndUpdate keep the list from repainting for each row added during
            ' the rebuild.
            lstTrack.BeginUpdate()
            lstTrack.Items.Clear()
            For i As Integer = 0 To TrackCollection.Count - 1
                Dim objTrack As DataObjectV67.Device.UserAuth.CTrackInfo = TrackCollection(i)
                ' Entries that are not registered or are marked deleted get no row, but i still
                ' counts them. For a collection of [Registered, Deleted, Appended], the two rows
                ' get Tags 0 and 2, which keeps each Tag pointing at the right entry.
                If objTrack.EditFlag = CEnumDefine.EEditFlag.NotRegistered OrElse objTrack.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' The first cell is always asked for with item number 0, whatever the first
                ' column's own ItemNo is. Later cells come from columns 1 onward, and only visible
                ' ones add a subitem, so subitems stay aligned with the shown columns.
                Dim item As New ListViewItem(GetItemData(objTrack, 0)) With {.Tag = i}
                For j As Integer = 1 To myListColumn.Count - 1
                    If myListColumn(j).ColumnVisible Then item.SubItems.Add(GetItemData(objTrack, myListColumn(j).ItemNo))
                Next
                lstTrack.Items.Add(item)
            Next
            lstTrack.EndUpdate()
            Dim intMax, intEntry, intEmpty, intError As Integer
            ' DataCount supplies the maximum and the registered count; the label reads, for
            ' example, "3 / 100" for three entries out of a hundred.
            Utility.CTrack.DataCount(m_DeviceInfo.DeviceData.Authentication, intMax, intEntry, intEmpty, intError)
            lblTrackItemCount.Text = intEntry.ToString() & " / " & intMax.ToString()
        End Sub

        ''' <summary>
        ''' The text of a track's cell in the column of the item number (Utility.CTrack's SUBITEM
        ''' constants); its password masked.
        ''' </summary>
        Private Function GetItemData(ByVal objTrack As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal intItemNo As Integer) As String
            With objTrack.TrackSetting
                ' Any item number without a case yields an empty cell, so an unknown column shows
                ' blank instead of failing.
                Select Case intItemNo
                    Case Utility.CTrack.SUBITEM_EDIT_MODE
                        Return m_ParameterInfo.GetStatusMessage(objTrack.EditFlag)
                    Case Utility.CTrack.SUBITEM_NAME
                        ' Where tracks go by password, the column is the track information.
                        Return If(m_ParameterInfo.IsTrackTypePassword(m_DeviceInfo), .TrackInfo, .TrackName)
                    Case Utility.CTrack.SUBITEM_PRINT_ENABLED
                        Return m_ParameterInfo.GetTrackPrintEnabled(objTrack.TrackSetting)
                    Case Utility.CTrack.SUBITEM_ENABLED_COPY
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableCopy2)
                    Case Utility.CTrack.SUBITEM_ENABLED_SCAN
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableScan2)
                    Case Utility.CTrack.SUBITEM_ENABLED_FAX
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnableFaxSend2)
                    Case Utility.CTrack.SUBITEM_ENABLED_PRINT
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnablePrint2)
                    Case Utility.CTrack.SUBITEM_ENABLED_PRINT_SEND
                        Return m_ParameterInfo.GetFunctionEnabled3way(.FunctionLimit.EnablePrintSend2)
                    Case Utility.CTrack.SUBITEM_TOTAL_LIMIT
                        ' The total counter depends on whether the machine is mono. The colour and
                        ' black-and-white counters below depend on the device's UserAndTrack
                        ' authentication setting.
                        Return m_ParameterInfo.GetCounterLimit(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objTrack.TrackCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                    Case Utility.CTrack.SUBITEM_COLOR_LIMIT_MANAGE
                        Return m_ParameterInfo.GetCounterLimit(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objTrack.TrackCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case Utility.CTrack.SUBITEM_BW_LIMIT_MANAGE
                        Return m_ParameterInfo.GetCounterLimit(.BwPrint.IsLimitOn, .BwPrint.Limit, objTrack.TrackCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case Utility.CTrack.SUBITEM_PASSWORD
                        ' Only the length of the password is shown: "abcd" becomes "****". Len
                        ' returns 0 for Nothing, so a missing password gives an empty cell.
                        Return New String("*"c, Len(.TrackPassword))
                    Case Utility.CTrack.SUBITEM_BOX_OWNERNUMBER
                        ' Counts the user boxes in the device's box list that belong to this
                        ' track's TrackID.
                        Return Utility.CTrack.GetTrackBoxCount(.TrackID, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList).ToString()
                    Case Utility.CTrack.SUBITEM_BOX_LIMIT_MANAGE
                        Return m_ParameterInfo.GetBoxLimit(.BoxNumberLimit.IsLimitOn, .BoxNumberLimit.Limit)
                    Case Utility.CTrack.SUBITEM_ACCOUNT_STOP
                        ' A value of exactly "On" goes through the parameter info's indexer; any
                        ' other value goes to AccountNonStop.
                        Return If(.AccountStop = "On", m_ParameterInfo(.AccountStop), m_ParameterInfo.AccountNonStop(.AccountStop))
                    Case Else
                        Return ""
                End Select
            End With
        End Function

        Public Sub SetButtonsEnabled()
            ' Edit needs exactly one selected row because it opens a single entry; Delete works on
            ' any number of rows above zero.
            btnEdit_AcsD.Enabled = lstTrack.SelectedItems.Count = 1
            btnDelete_Acs.Enabled = lstTrack.SelectedItems.Count > 0
        End Sub

        Private Sub lstTrack_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTrack.SelectedIndexChanged
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' Adds a track made from a track template (the default one where the program applies it
        ''' at once, else the one picked in the template list), edited in the track editor.
        ''' </summary>
        Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd_AcsD.Click
            ' The template decides how the new track starts. With auto-apply on, the default entry
            ' of its track template list is used with no prompt.
            Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
            Dim objNewTrack As DataObjectV67.Device.UserAuth.CTrackInfo = Nothing
            If objTemplate.TrackTemplateAutoApply Then
                objNewTrack = DataConvertV67.UnityToUnity.V20toV67.UserAuth.CTrack.ConvertItem(objTemplate.TrackTemplateList(objTemplate.TrackTemplateList.DefaultIndex).Template, Nothing)
            Else
                Using objList As New Setting.Authentication.Track.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
                    ' If the template list is cancelled, objNewTrack stays Nothing and the guard
                    ' below ends the add.
                    If objList.ShowDialog() = DialogResult.OK Then objNewTrack = DataConvertV67.UnityToUnity.V20toV67.UserAuth.CTrack.ConvertItem(objList.SelectedTemplate.Template, Nothing)
                End Using
            End If
            If objNewTrack Is Nothing Then Return
            ' IsDisplayValue is off while the new track is only being edited and is set back on
            ' once it is accepted.
            objNewTrack.IsDisplayValue = False
            Using objEdit As New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                ' The index passed is the number of shown rows, so a new track is placed just
                ' after the last visible one, not at the collection's count.
                objEdit.ListIndex = lstTrack.Items.Count
                ' The editor receives two separate Copy() results of the new track, one as the
                ' working value and one as the starting value.
                objEdit.EditTrackInfo = objNewTrack.Copy()
                objEdit.OriginalTrackInfo = objNewTrack.Copy()
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Only a track accepted with OK is flagged Appended and put at the end of the
                    ' collection. A cancelled editor leaves the collection unchanged.
                    objEdit.EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                    objEdit.EditTrackInfo.IsDisplayValue = True
                    TrackCollection.Add(objEdit.EditTrackInfo)
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Also runs on a double-click, which can happen with no row or several rows selected; the
        ''' guard ignores both cases.
        ''' </summary>
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, lstTrack.DoubleClick
            If lstTrack.SelectedItems.Count <> 1 Then Return
            Dim intIndex As Integer = CInt(lstTrack.SelectedItems(0).Tag)
            Using objEdit As New Setting.Authentication.Track.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                objEdit.ListIndex = intIndex
                ' The editor works on a copy, so cancelling leaves the stored track as it was.
                objEdit.EditTrackInfo = TrackCollection(intIndex).Copy()
                If objEdit.ShowDialog() = DialogResult.OK Then
                    ' Only Registered becomes Modified. A track still Appended keeps that flag, so
                    ' a track added and edited before saving is still treated as new.
                    If objEdit.EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then objEdit.EditTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                    ' The edited track replaces the old one at the same collection index taken
                    ' from the row's Tag.
                    TrackCollection(intIndex) = objEdit.EditTrackInfo
                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo)
                End If
            End Using
        End Sub

        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click
            For Each item As ListViewItem In lstTrack.SelectedItems
                ' Entries are only flagged, not removed, so the Tags of the other selected rows
                ' still point at the right entries while the loop runs; DispListView then hides
                ' the flagged ones.
                TrackCollection(CInt(item.Tag)).EditFlag = CEnumDefine.EEditFlag.Deleted
            Next
            DispListView()
            m_ParameterInfo.UpdateTree(m_DeviceInfo)
        End Sub

    End Class
End Namespace
