' The speed-dial editor of the v4 plug-ins, compiled by each with its constant; MfpData is its device data:
' 173 (IOPPH20PLUGIN, V3.4), 174 (IT5PH33PLUGIN, V6.7), 035 (DENEBRENNEVOPH10PLUGIN, V7.1), 001 (AMRPH10PLUGIN, V4.1),
' 037 (MITALIOPLUGIN, V4.0.1), 038 (GARTALIA, V4.2), 169 (GSMIOPPH10PLUGIN, V3.4.5), 176 (IT5PH42PLUGIN, V6.1.3),
' 171 (ICARUSPH10PLUGIN, V6.5), 172 (IOPPH10PLUGIN, V4.0), 170 (PELMEDOR, V6.2).
#If DENEBRENNEVOPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf AMRPH10PLUGIN Then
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
#ElseIf IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The speed-dial editor: the entry's name, search key, who may refer to it and its destination,
    ''' shown in the page of its send mode (the program-key editor's destination pages). OK keeps the
    ''' edit in EditAbbr.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        ''' <summary>
        ''' The same tooltip is handed to each destination page's InitControl and to
        ''' CFormUtility.SetControlStyle.
        ''' </summary>
        Friend ToolTip1 As New ToolTip
        Friend lblName As New Label With {.Name = "lblName", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 176, .Top = 12, .Width = 400}
        Friend lblSearchKey As New Label With {.Name = "lblSearchKey", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtSearchKey As New TextBox With {.Name = "txtSearchKey", .Left = 176, .Top = 44, .Width = 400}
        Friend lblRefer As New Label With {.Name = "lblRefer", .Left = 12, .Top = 80, .AutoSize = True}
        Friend WithEvents btnReferenceSet As New Button With {.Name = "btnReferenceSet", .Left = 488, .Top = 74, .Width = 88}
        ''' <summary>
        ''' pnlAddress holds at most one destination page: the one built for the entry's send mode,
        ''' docked to fill it.
        ''' </summary>
        Friend pnlAddress As New Panel With {.Name = "pnlAddress", .Left = 0, .Top = 104, .Width = 590, .Height = 300, .AutoScroll = True}
        ''' <summary>
        ''' lblNecessary is passed to the InitControl of every page except the box page.
        ''' </summary>
        Friend lblNecessary As New Label With {.Name = "lblNecessary", .Left = 12, .Top = 418, .AutoSize = True}
        ''' <summary>
        ''' OK has no DialogResult of its own, so the dialog closes only after btnOK_Acs_Click has
        ''' copied everything into the entry.
        ''' </summary>
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 392, .Top = 412, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 488, .Top = 412, .Width = 88, .DialogResult = DialogResult.Cancel}
        ''' <summary>
        ''' These page fields stay Nothing until ObjectToGUI_AddressInfo creates the one matching
        ''' the entry's send mode. GUIToObject_AddressInfo must therefore only use the field for
        ''' that same mode.
        ''' </summary>
        Friend ctlEmail As UserControl.UCtlEmail
        Friend ctlFax As UserControl.UCtlFax
        Friend ctlSmb As UserControl.UCtlSmb
        Friend ctlFtp As UserControl.UCtlFtp
        Friend ctlWebDav As UserControl.UCtlWebDav
        Friend ctlIfax As UserControl.UCtlIfax
        Friend ctlBox As UserControl.UCtlSelectBox
#If DENEBRENNEVOPH10PLUGIN Or AMRPH10PLUGIN Or MITALIOPLUGIN Or IOPPH10PLUGIN Or IT5PH33PLUGIN Then
        ''' <summary>
        ''' These two pages, and the Cases that build and read them, exist only in builds with one
        ''' of these five constants defined. In other builds an IP-address fax or SIP fax entry
        ''' shows no page.
        ''' </summary>
        Friend ctlIpAddFax As UserControl.UCtlIPAddressFax
        Friend ctlSipFax As UserControl.UCtlSipFax
#End If
        ''' <summary>
        ''' Set through EditAbbr. The form writes name, search key, refer licence and destination
        ''' straight into this object.
        ''' </summary>
        Private myEditAbbr As MfpData.Device.Address.CAbbr
        Private ReadOnly myParameterInfo As CParameterInfo
        Private ReadOnly myDeviceInfo As MfpData.CDevice

        ''' <summary>The entry as the device holds it, before this edit.</summary>
        Public Property OriginalAbbr() As MfpData.Device.Address.CAbbr

        ''' <summary>
        ''' The parameter and device information are kept because the destination pages, the refer
        ''' dialog and the S/MIME and fax options read them when the form loads.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(590, 448)
            Me.Controls.AddRange(New Control() {lblName, txtName, lblSearchKey, txtSearchKey, lblRefer, btnReferenceSet, pnlAddress, lblNecessary, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
        End Sub

#If DENEBRENNEVOPH10PLUGIN Then
        ''' <summary>
        ''' This overload exists only in plug-in 035's build and builds the same form as the
        ''' two-argument constructor.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _IsVLANCall As Boolean)
            Me.New(_ParameterInfo, _DeviceInfo)
        End Sub
#End If

        ''' <summary>
        ''' The caller must assign EditAbbr before showing the form. OnLoad reads it for the
        ''' destination and the refer text, and OK writes into it.
        ''' </summary>
        Public Property EditAbbr() As MfpData.Device.Address.CAbbr
            Get
                Return myEditAbbr
            End Get
            Set(ByVal value As MfpData.Device.Address.CAbbr)
                myEditAbbr = value
                ' Name and search key are shown as soon as the entry is assigned. The destination
                ' page and the refer text wait for OnLoad.
                txtName.Text = value.Name
                txtSearchKey.Text = value.SearchKey
            End Set
        End Property

        ''' <summary>The pages set the entry, then the original beside it: the destination is shown once both are.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ObjectToGUI_AddressInfo()
            ' The style is applied after the destination page has been placed in pnlAddress, not
            ' in the constructor.
            CFormUtility.SetControlStyle(Me, ToolTip1)
            DispRefer()
            ' MyBase.OnLoad runs last, so any Load handler sees the page and the refer text
            ' already filled.
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>
        ''' Shows the destination in the page of the entry's send mode; a mode with no page here shows none.
        ''' </summary>
        Private Sub ObjectToGUI_AddressInfo()
            ' These are the plug-in's definitions for a speed-dial destination. Each page's
            ' InitControl receives its own mode's part of them.
            Dim objDefine = Define.Validater.DefAddress_Abbr.SendConfiguration.AddressInfo
            ' objPage stays Nothing when the send mode matches no Case, for example GroupAbbr or
            ' Abbr. The panel is then left empty.
            Dim objPage As Control = Nothing
            With myEditAbbr.SendConfiguration.AddressInfo
                Select Case myEditAbbr.WhatIsMySendMode
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Email
                        ctlEmail = New UserControl.UCtlEmail
#If IOPPH20PLUGIN Or AMRPH10PLUGIN Or MITALIOPLUGIN Or GARTALIA Or IOPPH10PLUGIN Then
                        ' These builds' e-mail page takes no hard-disk argument. The others also
                        ' pass whether the device reports its HDD option installed.
                        ctlEmail.InitControl(objDefine.EmailMode, lblNecessary, ToolTip1, myParameterInfo.MessageBoxTitle)
#Else
                        ctlEmail.InitControl(objDefine.EmailMode, lblNecessary, ToolTip1, myParameterInfo.MessageBoxTitle, myDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
#End If
                        ' When no original entry was handed over, the edited S/MIME setting also
                        ' serves as the old one, so the page compares the setting with itself.
                        Dim objOldSmime = If(OriginalAbbr Is Nothing, .SmimeSetting, OriginalAbbr.SendConfiguration.AddressInfo.SmimeSetting)
                        ' The current local time, as text, is passed where the program-key editor
                        ' passes its own device date.
                        ctlEmail.ObjectToGUI(.EmailMode, False, False, .SmimeSetting, myEditAbbr.AbbrNo, objOldSmime, Now.ToString())
                        objPage = ctlEmail
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Fax
                        ctlFax = New UserControl.UCtlFax
#If DENEBRENNEVOPH10PLUGIN Then
                        ' Only plug-in 035's fax page also gets prefix/suffix support and the
                        ' device itself.
                        ctlFax.InitControl(objDefine.FaxMode, lblNecessary, ToolTip1, myParameterInfo.IsSupportFax2nd(myDeviceInfo, ""), myParameterInfo.IsSupportPrefixSuffix(myDeviceInfo), myDeviceInfo)
#Else
                        ctlFax.InitControl(objDefine.FaxMode, lblNecessary, ToolTip1, myParameterInfo.IsSupportFax2nd(myDeviceInfo, ""))
#End If
                        ctlFax.ObjectToGUI(.FaxMode, myEditAbbr.FaxConfiguration.FaxCommonMode)
                        objPage = ctlFax
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Smb
                        ctlSmb = New UserControl.UCtlSmb
                        ctlSmb.InitControl(objDefine.SmbMode, lblNecessary, ToolTip1)
                        ctlSmb.ObjectToGUI(.SmbMode)
                        objPage = ctlSmb
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Ftp
                        ctlFtp = New UserControl.UCtlFtp
                        ctlFtp.InitControl(objDefine.FtpServerMode, lblNecessary, ToolTip1)
                        ctlFtp.ObjectToGUI(.FtpServerMode)
                        objPage = ctlFtp
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.WebDav
                        ctlWebDav = New UserControl.UCtlWebDav
                        ctlWebDav.InitControl(objDefine.WebDavMode, lblNecessary, ToolTip1)
                        ctlWebDav.ObjectToGUI(.WebDavMode)
                        objPage = ctlWebDav
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Ifax
                        ctlIfax = New UserControl.UCtlIfax
                        ctlIfax.InitControl(objDefine.IfaxMode, lblNecessary, ToolTip1)
                        ctlIfax.ObjectToGUI(.IfaxMode, myEditAbbr.FaxConfiguration.IfaxMode.Capability)
                        objPage = ctlIfax
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Box
                        ctlBox = New UserControl.UCtlSelectBox
                        ' The box page takes no necessity label. It gets the program box-selection
                        ' list type and the device's security setting.
                        ctlBox.InitControl(objDefine.BoxMode, ToolTip1, UserControl.FSelectList.DataType.SelectBoxFromProgram, myDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security)
                        ctlBox.ObjectToGUI(.BoxMode)
                        objPage = ctlBox
#If DENEBRENNEVOPH10PLUGIN Or AMRPH10PLUGIN Or MITALIOPLUGIN Or IOPPH10PLUGIN Or IT5PH33PLUGIN Then
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        ctlIpAddFax = New UserControl.UCtlIPAddressFax
                        ctlIpAddFax.InitControl(objDefine.IPAddressFaxMode, lblNecessary, ToolTip1)
                        ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                        objPage = ctlIpAddFax
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.SipFax
                        ctlSipFax = New UserControl.UCtlSipFax
                        ctlSipFax.InitControl(objDefine.SipFaxMode, lblNecessary, ToolTip1)
                        ctlSipFax.ObjectToGUI(.SipFaxMode)
                        objPage = ctlSipFax
#End If
                End Select
            End With
            ' Clearing first keeps at most one page in the panel, even when no page was built.
            pnlAddress.Controls.Clear()
            If objPage IsNot Nothing Then
                ' The page is named from the entry's send mode: a SendMode reading Email gives the
                ' name ctlEmail.
                objPage.Name = "ctl" & myEditAbbr.SendConfiguration.AddressInfo.SendMode
                objPage.Dock = DockStyle.Fill
                pnlAddress.Controls.Add(objPage)
            End If
        End Sub

        ''' <summary>Takes the destination from the page of the entry's send mode.</summary>
        Private Sub GUIToObject_AddressInfo()
            ' The Cases here mirror ObjectToGUI_AddressInfo, and the send mode is re-read from the
            ' same entry. Each Case therefore reaches the page that was built; a mode with no page
            ' matches nothing and keeps the destination as loaded.
            With myEditAbbr.SendConfiguration.AddressInfo
                Select Case myEditAbbr.WhatIsMySendMode
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Email
                        Dim blnSmime As Boolean
                        ' The page reports through blnSmime whether S/MIME data exists. That flag
                        ' is then stored as the text Exist or NoExist.
                        ctlEmail.GUIToObject(.EmailMode, .SmimeSetting, blnSmime)
                        .SmimeData = If(blnSmime, "Exist", "NoExist")
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Fax
                        ctlFax.GUIToObject(.FaxMode, myEditAbbr.FaxConfiguration.FaxCommonMode)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Smb
                        ctlSmb.GUIToObject(.SmbMode)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Ftp
                        ctlFtp.GUIToObject(.FtpServerMode)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.WebDav
                        ctlWebDav.GUIToObject(.WebDavMode)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Ifax
                        ctlIfax.GUIToObject(.IfaxMode, myEditAbbr.FaxConfiguration.IfaxMode.Capability)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.Box
                        ctlBox.GUIToObject(.BoxMode)
#If DENEBRENNEVOPH10PLUGIN Or AMRPH10PLUGIN Or MITALIOPLUGIN Or IOPPH10PLUGIN Or IT5PH33PLUGIN Then
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                        ctlIpAddFax.GUIToObject(.IPAddressFaxMode)
                    Case MfpData.Device.Common.CEnumDefine.SendModeType.SipFax
                        ctlSipFax.GUIToObject(.SipFaxMode)
#End If
                End Select
            End With
        End Sub

        ''' <summary>Shows who may refer to the entry: a level or a group, with its number.</summary>
        Private Sub DispRefer()
            With myEditAbbr.ReferLicence
                ' Group, for example with ReferGroupNo 3, shows the group resource text followed
                ' by " 3". Any value other than Group or Level leaves lblRefer as it was, empty on
                ' first display.
                If .UseReferLicence = "Group" Then
                    lblRefer.Text = CResource.GetResource("Referlicence_Name_Group", "", "") & " " & .ReferGroupNo
                ElseIf .UseReferLicence = "Level" Then
                    lblRefer.Text = CResource.GetResource("Referlicence_Name_Level", "", "") & " " & .ReferPossibleLevel
                End If
            End With
        End Sub

        Private Sub btnReferenceSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReferenceSet.Click
            ' The refer dialog starts from the entry's current licence. Using disposes it whether
            ' or not it returns OK.
            Using objRefer As New UserControl.FSelectRefer(myDeviceInfo, myEditAbbr.ReferLicence, myParameterInfo, "")
                If objRefer.ShowDialog() = DialogResult.OK Then
                    ' Only OK replaces the licence and redraws the label. This write goes straight
                    ' into the entry, so it stays even if this editor is later cancelled.
                    myEditAbbr.ReferLicence = objRefer.ReferData
                    DispRefer()
                End If
            End Using
        End Sub

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            ' Name, search key and destination reach the entry only here, in place, so Cancel
            ' leaves those three as the caller assigned them.
            myEditAbbr.Name = txtName.Text
            myEditAbbr.SearchKey = txtSearchKey.Text
            GUIToObject_AddressInfo()
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
