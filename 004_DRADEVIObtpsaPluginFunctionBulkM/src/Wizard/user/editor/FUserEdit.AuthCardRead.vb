' Each handler reads one card type's ID through a plugin dialog and writes it into the users of
' m_EditUserList that either have that card type's bit set in EnableAuthDevice or are being added.
' When the dialog reports success, every such user gets its edit flags reset, the card data stored
' in the type-specific field and copied into AuthData, and AuthDataType set to that card type. The
' same card value then goes into the form-level Enable*Data field, and the status label shows the
' modified state. The Mifare and Legic handlers first gather card settings from m_TargetDeviceList
' and refuse to read when the devices disagree. A False dialog result or an exception shows the
' read-error message instead.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.Library.UserAuth
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.user.editor
    Partial Public Class FUserEdit
        Inherits System.Windows.Forms.Form

#Region " --- Read Authentication Card --- "
        ''' <summary>
        ''' Reads a generic FCF card and applies it to the selected users; bit 64 of
        ''' EnableAuthDevice marks users that use this card type.
        ''' </summary>
        Private Sub btnRead_Fcf_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_Fcf_Acs.Click
            Dim myFcf As New CFcfGenericCardPlugin
            Try
                ' The plugin's dialog result decides the branch; anything that is not True counts
                ' as a failed read and only shows the warning.
                If myFcf.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Bit test example: EnableAuthDevice = 80 (64 + 16) gives 80 And 64 = 64,
                        ' so the user is updated; 16 gives 0, so that user is skipped unless it is
                        ' being added.
                        If (UserTmp.EnableAuthDevice And 64) = 64 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            ' A user marked Add keeps that flag, so it still counts as new; any
                            ' other flag, including one set by earlier edits, is overwritten with
                            ' None.
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            ' Both the shared auth-data flag and the FCF-specific flag are cleared
                            ' before the new card data is written.
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.Fcf_GenEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            ' The raw CardID is converted once per user, and AuthData gets the
                            ' converted value, so this field must be assigned before the copy two
                            ' lines below.
                            UserTmp.UserAuthData.AuthDataFcf = CFcfGenericCardPlugin.GetGeneralCardDataDAFormat(myFcf.CardID)
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FCF
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataFcf
                        End If
                    Next
                    ' Converted again outside the loop, so the form-level value is set even when
                    ' no user matched or the list is empty.
                    EnableFcfGenData = CFcfGenericCardPlugin.GetGeneralCardDataDAFormat(myFcf.CardID)
                    lblRegstStatus_Fcf.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                    ' The text box shows getCardUserID of the raw CardID, not the converted value
                    ' stored on the users.
                    txtCardID_Fcf.Text = getCardUserID(myFcf.CardID)
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Finally runs after success, a failed read or a caught exception, so these steps
                ' happen on every path through the Try.
                myFcf = Nothing
                arithmeticExceptionAvoid()
            End Try
            ' Because every exception is caught above, the button states are refreshed after each
            ' click whatever the read outcome.
            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' Same flow as the generic FCF handler, but for campus cards: bit 32, the campus
        ''' conversion, the FCF_CAM type and the Fcf_CamEditFlag field.
        ''' </summary>
        Private Sub btnRead_FcfCam_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_FcfCam_Acs.Click
            Dim myFcf As New CFcfCampusCardPlugin
            Try
                If myFcf.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Example: EnableAuthDevice = 96 (64 + 32) gives 96 And 32 = 32, so the
                        ' user gets the campus card; 64 alone gives 0 and the user is left
                        ' unchanged unless it is being added.
                        If (UserTmp.EnableAuthDevice And 32) = 32 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.Fcf_CamEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.AuthDataFcfCam = CFcfCampusCardPlugin.GetCampusCardDataDAFormat(myFcf.CardID)
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FCF_CAM
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataFcfCam
                        End If
                    Next
                    ' Set after the loop from the same conversion, independent of how many users
                    ' were updated.
                    EnableFcfCamData = CFcfCampusCardPlugin.GetCampusCardDataDAFormat(myFcf.CardID)
                    lblRegstStatus_FcfCam.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                    txtCardID_FcfCam.Text = getCardUserID(myFcf.CardID)
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                myFcf = Nothing
                arithmeticExceptionAvoid()
            End Try
            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' Reads an SSFC card; users are selected by bit 128 and get the SSFC1131 auth type.
        ''' </summary>
        Private Sub btnRead_Ssfc_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_Ssfc_Acs.Click
            Dim myFcf As New CSsfcCard
            ' Stays empty when no user passes the filter; it is only read inside the loop.
            Dim cardid As String = ""
            Try
                If myFcf.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Example: EnableAuthDevice = 192 (128 + 64) gives 192 And 128 = 128, so
                        ' the user is updated.
                        If (UserTmp.EnableAuthDevice And 128) = 128 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.SsfcEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            ' cardid is assigned only inside the loop. The text box below is
                            ' filled from getCardUserID of the raw CardID, while
                            ' EnableSsfcData still gets the converted card ID.
                            cardid = CSsfcCard.GetSsfcCardDataDAFormat(myFcf.CardID)
                            UserTmp.UserAuthData.AuthDataSsfc = cardid
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC1131
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataSsfc
                        End If
                    Next
                    lblRegstStatus_Ssfc.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                    txtCardID_Ssfc.Text = getCardUserID(myFcf.CardID)
                    ' Unlike the FCF handlers, the form-level value is set after the label and
                    ' text box, from a fresh conversion of the same CardID.
                    EnableSsfcData = CSsfcCard.GetSsfcCardDataDAFormat(myFcf.CardID)
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                myFcf = Nothing
                arithmeticExceptionAvoid()
            End Try
            updateButtonEnable()
        End Sub

        ''' <summary>
        ''' Reads an HID card; users are selected by bit 16, and the card ID is stored as returned
        ''' by the plugin with no format conversion.
        ''' </summary>
        Private Sub btnRead_Hid_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_Hid_Acs.Click
            Dim myHid As New CHIDCardPlugin
            Try
                If myHid.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Example: EnableAuthDevice = 17 (16 + 1) gives 17 And 16 = 16, so the
                        ' user is updated; 32 gives 0.
                        If (UserTmp.EnableAuthDevice And 16) = 16 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.HidEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            ' The raw CardID goes straight into both AuthDataHid and AuthData.
                            UserTmp.UserAuthData.AuthDataHid = myHid.CardID
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HID
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataHid
                        End If
                    Next
                    lblRegstStatus_Hid.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                    ' No card-ID text box is filled for HID; only the label and the form-level
                    ' value change.
                    EnableHidData = myHid.CardID
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                myHid = Nothing
                arithmeticExceptionAvoid()
            End Try
            updateButtonEnable()
        End Sub
        ''' <summary>
        ''' Before reading a Mifare PID card, the plugin is configured with block number, key number
        ''' and two keys taken from the target devices that use this mode, and the read is refused
        ''' if those devices disagree.
        ''' </summary>
        Private Sub btnRead_MifarePid_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_MifarePid_Acs.Click
            Dim myMifarePid As New CMifarePidCardPlugin
            Dim vecTarget As New DataObjectV30B.CDeviceList
            Dim oDeviceTarget As New DataObjectV30B.CDevice
            Dim IsKeyNoMatch As Boolean = False
            Dim IsMifareKey1Match As Boolean = False
            Dim IsMifareKey2Match As Boolean = False
            Dim IsBlockNoMatch As Boolean = False
            Dim IsCheckDeviceMatch As Boolean = False
            ' Starts with the general validation header; one line per differing setting is
            ' appended below.
            Dim MsgMifarePid As String = CResourceUtility.getResource("ValidateError_CardAuthSetting")
            Dim IsHasMifarePidDevice As Boolean = False
            Try
                ' Each matching device overwrites the plugin settings, so the last one wins; the
                ' comparison below ensures that all matching devices hold the same values before
                ' the dialog is shown.
                For Each oDeviceTarget In m_TargetDeviceList
                    If oDeviceTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifarePid() Then
                        myMifarePid.BlockNo = oDeviceTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo
                        myMifarePid.KeyNo = oDeviceTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo
                        myMifarePid.MifareKey1 = oDeviceTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1
                        myMifarePid.MifareKey2 = oDeviceTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2
                        IsHasMifarePidDevice = True
                        ' Only devices in Mifare PID mode are collected for the comparison.
                        vecTarget.Add(oDeviceTarget)
                    End If
                Next
                ' With no Mifare PID device among the targets, the settings come from the
                ' form-level Enable* fields instead.
                If IsHasMifarePidDevice = False Then
                    myMifarePid.BlockNo = EnableMifarePidBlockNo
                    myMifarePid.KeyNo = EnableMifarePidKeyNo
                    myMifarePid.MifareKey1 = EnableMifarePidMifareKey1
                    myMifarePid.MifareKey2 = EnableMifarePidMifareKey2
                End If
                ' Only neighbouring pairs are compared; if every pair is equal, all devices are
                ' equal. Example: KeyNo values 1, 1, 2 give equal at i = 0 and different at i = 1,
                ' so IsKeyNoMatch turns True.
                If vecTarget.Count > 1 Then
                    For i As Integer = 0 To vecTarget.Count - 2
                        ' Each Is...Match flag turns True when two neighbouring devices differ in
                        ' that setting, not when they agree.
                        If vecTarget(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo <> vecTarget(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.KeyNo Then
                            IsKeyNoMatch = True
                        End If
                        If vecTarget(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 <> vecTarget(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey1 Then
                            IsMifareKey1Match = True
                        End If
                        If vecTarget(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 <> vecTarget(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.MifareKey2 Then
                            IsMifareKey2Match = True
                        End If
                        If vecTarget(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo <> vecTarget(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid.BlockNo Then
                            IsBlockNoMatch = True
                        End If
                    Next
                End If
                ' Each differing setting adds its own line, so one warning can list several items.
                If IsKeyNoMatch Then
                    MsgMifarePid = MsgMifarePid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_KeyNo")
                    IsCheckDeviceMatch = True
                End If
                If IsMifareKey1Match Then
                    MsgMifarePid = MsgMifarePid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_MifareKey1")
                    IsCheckDeviceMatch = True
                End If
                If IsMifareKey2Match Then
                    MsgMifarePid = MsgMifarePid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_MifareKey2")
                    IsCheckDeviceMatch = True
                End If
                If IsBlockNoMatch Then
                    MsgMifarePid = MsgMifarePid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_BlockNo")
                    IsCheckDeviceMatch = True
                End If
                ' Return exits inside the Try: Finally still releases the plugin, but
                ' updateButtonEnable after End Try is skipped.
                If IsCheckDeviceMatch Then
                    MessageBox.Show(MsgMifarePid, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                ' The dialog reads with the block, key number and keys assigned above.
                If myMifarePid.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Example: EnableAuthDevice = 768 (512 + 256) gives 768 And 256 = 256, so
                        ' the user gets the Mifare PID card.
                        If (UserTmp.EnableAuthDevice And 256) = 256 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.MifarePidEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            ' The card ID is stored as the plugin returns it, with no format
                            ' conversion.
                            UserTmp.UserAuthData.AuthDataMifarePid = myMifarePid.CardID
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFARE_ID
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataMifarePid
                        End If
                    Next
                    ' The form-level value is set even when no user passed the filter.
                    EnableMifarePidData = myMifarePid.CardID
                    lblRegstStatus_MifarePid.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Only the plugin reference is released here; no other cleanup runs in this
                ' handler's Finally.
                myMifarePid = Nothing
            End Try
            updateButtonEnable()
        End Sub
        ''' <summary>
        ''' Reads a LEGIC PID card after setting the ID stamp and PID length from the target devices
        ''' in LEGIC PID mode, refusing the read when those devices disagree.
        ''' </summary>
        Private Sub btnRead_LegicPid_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_LegicPid_Acs.Click
            Dim myLegicPid As New CLegicPidCardPlugin
            Dim objTargetList As CDeviceList
            Dim objTarget As CDevice
            Dim IsIdStampMatch As Boolean = False
            Dim IsPidLength As Boolean = False
            Dim IsCheckDeviceMatch As Boolean = False
            Dim MsgLegicPid As String = CResourceUtility.getResource("ValidateError_CardAuthSetting")
            Dim IsHasLegicPidDevice As Boolean = False
            Dim iIndex As Integer

            ' Device scan and comparison run outside the Try, so an exception while reading device
            ' settings leaves the handler instead of showing the read-error message.
            objTargetList = New CDeviceList
            objTarget = New CDevice
            ' As with Mifare, the last matching device's ID stamp and PID length end up in the
            ' plugin; the comparison below rejects any difference.
            For Each objTarget In m_TargetDeviceList
                If objTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsLegicPid() Then
                    myLegicPid.IdStamp = objTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp
                    myLegicPid.PidLength = objTarget.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength
                    IsHasLegicPidDevice = True
                    objTargetList.Add(objTarget)
                End If
            Next
            ' Without a LEGIC PID device among the targets, the form-level ID stamp and length are
            ' used.
            If IsHasLegicPidDevice = False Then
                myLegicPid.IdStamp = EnableLegicPidIdStamp
                myLegicPid.PidLength = EnableLegicPidLength
            End If
            ' Neighbouring devices are compared. Example: PidLength values 4, 4, 4 keep
            ' IsPidLength False, while 4, 6 makes it True and adds the PID item to the warning.
            If objTargetList.Count > 1 Then
                For iIndex = 0 To objTargetList.Count - 2
                    If objTargetList(iIndex).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp <> objTargetList(iIndex + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.IdStamp Then
                        IsIdStampMatch = True
                    End If
                    If objTargetList(iIndex).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength <> objTargetList(iIndex + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid.PidLength Then
                        IsPidLength = True
                    End If
                Next
            End If
            If IsIdStampMatch Then
                MsgLegicPid = MsgLegicPid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_Stamp")
                IsCheckDeviceMatch = True
            End If
            If IsPidLength Then
                MsgLegicPid = MsgLegicPid & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_Pid")
                IsCheckDeviceMatch = True
            End If
            ' This Return comes before the Try, so neither updateButtonEnable nor the release in
            ' Finally runs.
            If IsCheckDeviceMatch Then
                MessageBox.Show(MsgLegicPid, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Try
                If myLegicPid.ShowDialog(Me) Then
                    For Each UserTmp As Device.UserAuth.CUserInfo In m_EditUserList
                        ' Example: EnableAuthDevice = 512 gives 512 And 512 = 512, so the user is
                        ' updated; 256 gives 0.
                        If (UserTmp.EnableAuthDevice And 512) = 512 OrElse UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                            If UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add Then
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Add
                            Else
                                UserTmp.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            End If
                            UserTmp.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            UserTmp.UserAuthData.LegicPidEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                            ' The card ID is stored unconverted in AuthDataLegicPid and copied
                            ' into AuthData.
                            UserTmp.UserAuthData.AuthDataLegicPid = myLegicPid.CardID
                            UserTmp.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LEGIC_ID
                            UserTmp.UserAuthData.AuthData = UserTmp.UserAuthData.AuthDataLegicPid
                        End If
                    Next
                    ' Set after the loop, so it changes even when no user passed the filter.
                    EnableLegicPidData = myLegicPid.CardID
                    lblRegstStatus_LegicPid.Text = CResourceUtility.getResource("EditStatus_MODIFY")
                Else
                    MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Catch ex As Exception
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                myLegicPid = Nothing
            End Try
            updateButtonEnable()
        End Sub
#End Region
    End Class
End Namespace
