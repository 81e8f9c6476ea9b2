' The group editor of every plug-in that has a group page: 001 037 038 169 170 171 172 174 176 compile this file too,
' each with its constant defined and its device data as MfpData.
#If AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#ElseIf GARTALIA Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Address.Group
    ''' <summary>
    ''' The group editor: the group's name, its send group (scan or fax) and its members, the
    ''' registered speed dials checked in the list (AbbrNoList). OK keeps the edit in EditGroupAbbr.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        ''' <summary>
        ''' The header is 96 high for three rows of fields. It is raised to 124 when the search-key
        ''' row at y 92 is added.
        ''' </summary>
        Friend pnlHeader As New Panel With {.Name = "pnlHeader", .Dock = DockStyle.Top, .Height = 96}
        Friend lblGroupAbbrNo As New Label With {.Name = "lblGroupAbbrNo", .Left = 12, .Top = 12, .AutoSize = True}
        Friend txtGroupAbbrNo As New TextBox With {.Name = "txtGroupAbbrNo", .Left = 140, .Top = 8, .Width = 80, .ReadOnly = True}
        Friend lblName_Acs As New Label With {.Name = "lblName_Acs", .Left = 12, .Top = 40, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 140, .Top = 36, .Width = 260}
        Friend lblSendType As New Label With {.Name = "lblSendType", .Left = 12, .Top = 68, .AutoSize = True}
        Friend rdoScan_Acs As New RadioButton With {.Name = "rdoScan_Acs", .Left = 140, .Top = 64, .AutoSize = True, .Checked = True}
        Friend rdoFax_Acs As New RadioButton With {.Name = "rdoFax_Acs", .Left = 260, .Top = 64, .AutoSize = True}
        ''' <summary>
        ''' CheckBoxes turns each row into a member choice: the checked rows become AbbrNoList on
        ''' OK.
        ''' </summary>
        Friend lstAbbr As New ListView With {.Name = "lstAbbr", .Dock = DockStyle.Fill, .View = View.Details, .CheckBoxes = True, .FullRowSelect = True}
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        ''' <summary>
        ''' btnOK has no DialogResult, so its Click handler first writes the edit back and then sets
        ''' the form's DialogResult. btnCancel closes the dialog through its DialogResult alone,
        ''' without writing anything.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 372, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 468, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}
#If PELMEDOR OrElse ICARUSPH10PLUGIN OrElse IT5PH42PLUGIN Then
        ' The group pages of 170, 171 and 176 list the group's search key and whether it is frequent too.
        Friend lblSearchKey_Acs As New Label With {.Name = "lblSearchKey_Acs", .Left = 12, .Top = 96, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 140, .Top = 92, .Width = 120}
        Friend chkWellUse_Acs As New CheckBox With {.Name = "chkWellUse_Acs", .Left = 280, .Top = 92, .AutoSize = True}
#End If
        ''' <summary>
        ''' Must be set through EditGroupAbbr before ShowDialog, because OnLoad and btnOK_Click both
        ''' use it without a check.
        ''' </summary>
        Private myEditGroupAbbr As MfpData.Device.Address.CGroupAbbr
        Private myParameterInfo As CParameterInfo
        Private myDeviceInfo As MfpData.CDevice

        ''' <summary>The speed dials the group may hold (the device's, when the page hands none), and the group as the device holds it.</summary>
        Public Property AbbrCollection() As MfpData.Device.Address.CAbbrCollection
        Public Property OriginalGroupAbbr() As MfpData.Device.Address.CGroupAbbr

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            ' The client width of 568 holds the list columns, 80 plus 3 times 150, that is 530.
            Me.ClientSize = New Drawing.Size(568, 400)
            pnlHeader.Controls.AddRange(New Control() {lblGroupAbbrNo, txtGroupAbbrNo, lblName_Acs, txtName, lblSendType, rdoScan_Acs, rdoFax_Acs})
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
#If PELMEDOR OrElse ICARUSPH10PLUGIN OrElse IT5PH42PLUGIN Then
            pnlHeader.Height = 124
            pnlHeader.Controls.AddRange(New Control() {lblSearchKey_Acs, txtSearchKey, chkWellUse_Acs})
#End If
            ' lstAbbr is added first so that it fills what the header and the button panel leave.
            Me.Controls.AddRange(New Control() {lstAbbr, pnlHeader, pnlButtons_No})
            ' The dial-number column is 80 wide and the name, send-mode and address columns are
            ' 150 each.
            For Each strColumn As String In {"ListColumn_DialNo", "ListColumn_DialName", "ListColumn_SendMode", "ListColumn_Address"}
                lstAbbr.Columns.Add(CResource.GetResource(strColumn, "", ""), If(strColumn = "ListColumn_DialNo", 80, 150))
            Next
            ' Enter clicks btnOK and Esc clicks btnCancel.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub
#If IT5PH42PLUGIN Then

        ''' <summary>Plug-in 176's group pages also say whether the group is the VLAN one; the group is edited alike.</summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _IsVLAN As Boolean)
            Me.New(_ParameterInfo, _DeviceInfo)
        End Sub
#End If

        Public Property EditGroupAbbr() As MfpData.Device.Address.CGroupAbbr
            Get
                Return myEditGroupAbbr
            End Get
            Set(ByVal value As MfpData.Device.Address.CGroupAbbr)
                ' The setter keeps the caller's object itself, not a copy, so btnOK_Click writes
                ' into the object the caller handed in. The controls are read back only on OK.
                myEditGroupAbbr = value
                txtGroupAbbrNo.Text = value.DispGroupAbbrNo
                txtName.Text = value.Name
                ' Only SEND_GROUP_FAX selects fax; any other value shows scan. On OK, such a group
                ' is then saved with SEND_GROUP_SCAN.
                rdoFax_Acs.Checked = value.SendGroup = MfpData.Device.Address.CGroupAbbr.SEND_GROUP_FAX
                rdoScan_Acs.Checked = Not rdoFax_Acs.Checked
#If PELMEDOR OrElse ICARUSPH10PLUGIN OrElse IT5PH42PLUGIN Then
                txtSearchKey.Text = value.SearchKey
                chkWellUse_Acs.Checked = value.IsWellUse
#End If
            End Set
        End Property

        ''' <summary>Lists the registered speed dials, the group's members checked.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Without a collection from the caller, the device's speed dials are used, and the
            ' property then keeps that collection.
            If AbbrCollection Is Nothing Then AbbrCollection = myDeviceInfo.DeviceData.Address.AbbrCollection
            For Each objAbbr As MfpData.Device.Address.CAbbr In AbbrCollection
                ' Only entries are listed. A member number whose speed dial is not an entry gets
                ' no row, so it is left out of AbbrNoList when OK rebuilds the list.
                If Not objAbbr.IsEntry Then Continue For
                Dim item As ListViewItem = lstAbbr.Items.Add(objAbbr.DispAbbrNo)
                item.SubItems.Add(objAbbr.Name)
                item.SubItems.Add(myParameterInfo.GetSendModeNameSpeedDial(objAbbr.SendConfiguration.AddressInfo.SendMode))
                item.SubItems.Add(myParameterInfo.GetAddressPhone(objAbbr.SendConfiguration.AddressInfo, Nothing, Nothing))
                ' The row text is the display number, but the Tag holds AbbrNo, the value that
                ' membership is compared with and stored as.
                item.Tag = objAbbr.AbbrNo
                item.Checked = myEditGroupAbbr.AbbrNoList.Contains(objAbbr.AbbrNo)
            Next
            ' The base OnLoad runs after the rows exist, so Load handlers see the filled list.
            MyBase.OnLoad(e)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' The name and send group are written only here on OK, so a cancelled dialog changes
            ' nothing in the object.
            myEditGroupAbbr.Name = txtName.Text
            myEditGroupAbbr.SendGroup = If(rdoFax_Acs.Checked, MfpData.Device.Address.CGroupAbbr.SEND_GROUP_FAX, MfpData.Device.Address.CGroupAbbr.SEND_GROUP_SCAN)
#If PELMEDOR OrElse ICARUSPH10PLUGIN OrElse IT5PH42PLUGIN Then
            myEditGroupAbbr.SearchKey = txtSearchKey.Text
            myEditGroupAbbr.IsWellUse = chkWellUse_Acs.Checked
#End If
            ' The member list is cleared and rebuilt from the checked rows in list order, which
            ' follows the collection's order.
            myEditGroupAbbr.AbbrNoList.Clear()
            For Each item As ListViewItem In lstAbbr.CheckedItems
                myEditGroupAbbr.AbbrNoList.Add(CStr(item.Tag))
            Next
            ' Setting DialogResult closes the modal dialog, and ShowDialog returns OK to the
            ' caller.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
