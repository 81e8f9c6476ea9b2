' The program-key editor's destination pages: each fills the page area, the key's destination is shown
' in the page of its send mode, a failed check is reported and who may refer to the key is shown.
' Plug-ins 172, 001, 174, 169 and 037 compile this file too (IOPPH10PLUGIN, AMRPH10PLUGIN, IT5PH33PLUGIN,
' GSMIOPPH10PLUGIN, MITALIOPLUGIN): their device data are V4.0's, V4.1's, V6.7's, V3.4.5's and V4.0.1's (MfpData).
#If IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Setting.Address.ProgramKey
Partial Public Class FSingleEdit

    ''' <summary>
    ''' Every destination page fills the editor's page area; ChengePanelSetting shows one.
    ''' </summary>
    Private Sub InitPanel()
        For Each objControl As Control In New Control() {ctlNoSetting, ctlFax, ctlSmb, ctlFtp, ctlBox, ctlEmail, _
                                                         ctlIfax, ctlGroup, ctlAbbr, ctlIpAddFax, ctlSipFax, ctlWebDav}
            SetPanelProperty(objControl)
        Next
    End Sub

    ''' <summary>
    ''' Shows the key's destination in the page of its send mode, the counterpart of
    ''' GUIToObject_AddressInfo.
    ''' </summary>
    Private Sub ObjectToGUI_AddressInfo()
        With myEditProgramKey.SendConfiguration.AddressInfo
            Select Case myEditProgramKey.WhatIsMySendMode
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Fax
                    ctlFax.ObjectToGUI(.FaxMode, myEditProgramKey.FaxConfiguration.FaxCommonMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Smb
                    ctlSmb.ObjectToGUI(.SmbMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Ftp
                    ctlFtp.ObjectToGUI(.FtpServerMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Box
                    ctlBox.ObjectToGUI(.BoxMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Email
                    ctlEmail.ObjectToGUI(.EmailMode, False, True, .SmimeSetting, myEditProgramKey.KeyNo, _
                                         myOriginalProgramKey.SendConfiguration.AddressInfo.SmimeSetting, myDevDate)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Ifax
                    ctlIfax.ObjectToGUI(.IfaxMode, myEditProgramKey.FaxConfiguration.IfaxMode.Capability)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    ctlGroup.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, _
                                         myEditProgramKey.WhatIsMySendGroup, myEditProgramKey.WhatIsMyTargetModel)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.Abbr
                    ctlAbbr.ObjectToGUI(myEditProgramKey.SendConfiguration.AddressInfo, myParameterInfo, myDeviceInfo, _
                                        myEditProgramKey.WhatIsMySendGroup, myEditProgramKey.WhatIsMyTargetModel)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.SipFax
                    ctlSipFax.ObjectToGUI(.SipFaxMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    ctlIpAddFax.ObjectToGUI(.IPAddressFaxMode)
                Case MfpData.Device.Common.CEnumDefine.SendModeType.WebDav
                    ctlWebDav.ObjectToGUI(.WebDavMode)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Shows the message of a failed check (its resource key) and returns to the name.
    ''' </summary>
    Private Sub SetFocusErrorControl(ByVal strErrorResource As String)
        myMessageBox.ShowErrorMsg(strErrorResource, "")
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Shows who may refer to the key: a level or a group, with its number.
    ''' </summary>
    Private Sub dispReffer()
        With myEditProgramKey.ReferLicence
            If .UseReferLicence = "Group" Then
                lblReferPermissionType.Text = Library.CResource.GetResource("Referlicence_Name_Group", "", "") & " " & .ReferGroupNo
            Else
                lblReferPermissionType.Text = Library.CResource.GetResource("Referlicence_Name_Level", "", "") & " " & .ReferPossibleLevel
            End If
        End With
    End Sub

End Class
End Namespace
