' Reads card IDs through reader plugins and marks card data for deletion across the users being
' bulk-edited in this form. Each read handler first takes the card setting from the target devices
' that use that card type, or the form's stored default when none does. It refuses to go on if
' those devices disagree, then shows the plugin dialog and copies the read ID into the matching
' users in m_EditUserList. Each delete handler decides, from the card edit flags in
' m_OriginalUserList, whether to clear the card data or mark it Delete. All paths that change
' users end with updateButtonEnable.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 読込み(HID I-Class)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRead_HidiClass_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_HidiClass_Acs.Click
        ' AUTHINFOREGIST DLLを呼び出す
        Dim objAuth As New DRADEVIO.bt.Library.UserAuth.CHIDiClassCardPlugin
        ' Collects only the target devices that use HID iClass, so their ID lengths can be
        ' compared below.
        Dim deviceListIClass As CDeviceList = New CDeviceList()
        Dim device As CDevice = New CDevice()
        Dim valid As Boolean = False
        Dim Validcheck As Boolean = False
        Dim message As String = CResourceUtility.getResource("ValidateError_CardAuthSetting")
        Dim checkIclass As Boolean = False

        ' Each matching device overwrites IdLength, so the plugin ends up with the last matching
        ' device's value. The check below makes sure all matching devices agree.
        For Each device In m_TargetDeviceList
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass Then
                objAuth.IdLength = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength
                deviceListIClass.Add(device)
                checkIclass = True
            End If
        Next
        ' With no iClass device among the targets, the length falls back to the form-level
        ' EnableHidiClassIdLength.
        If Not checkIclass Then
            objAuth.IdLength = EnableHidiClassIdLength
        End If
        ' Compares each adjacent pair, which is enough to find any difference. Example: lengths
        ' 26, 26, 35 fail at the second pair, so the warning shows and the dialog is never opened.
        ' A single device or none skips the check.
        If deviceListIClass.Count > 1 Then
            For i As Integer = 0 To deviceListIClass.Count - 2
                If deviceListIClass(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength <> _
                    deviceListIClass(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass.IdLength Then
                    valid = True
                End If
            Next
        End If

        If valid = True Then
            ' Appends the ID-length item to the general card-setting error text, so the warning
            ' names which setting differs.
            message = message & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_IdLength")
            Validcheck = True
        End If
        If Validcheck = True Then
            MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Returning here skips both the dialog and updateButtonEnable, leaving every user
            ' unchanged.
            Return
        End If

        Try
            ' A False result from the dialog counts as a failed read; users are only touched when
            ' it returns True.
            If objAuth.ShowDialog(Me) Then
                For Each user As CUserInfo In m_EditUserList
                    ' Takes users with the HID iClass bit set in EnableAuthDevice, plus any newly
                    ' registered user whatever its bits.
                    If (user.EnableAuthDevice And CUserAuthData.AuthDeviceEnable.HidiClass) = CUserAuthData.AuthDeviceEnable.HidiClass _
                         Or user.EditFlag = CEnumDefine.EEditFlag.New_Regist Then
                        ' New registrations keep New_Regist so they are still sent as new entries;
                        ' any other selected user becomes Modify.
                        If user.EditFlag = CEnumDefine.EEditFlag.New_Regist Then
                            user.EditFlag = CEnumDefine.EEditFlag.New_Regist
                        Else
                            user.EditFlag = CEnumDefine.EEditFlag.Modify
                        End If
                        user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                        user.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Modify
                        ' The read ID goes into the iClass-specific field. AuthDataType and
                        ' AuthData are then pointed at it, so the generic auth data reflects the
                        ' most recent card read.
                        user.UserAuthData.AuthDataHidiClass = objAuth.CardID
                        user.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidiClass
                        user.UserAuthData.AuthData = user.UserAuthData.AuthDataHidiClass
                    End If
                Next
                ' Kept on the form as well, so the iClass value survives even when no user matched
                ' the filter above.
                EnableHidiClassData = objAuth.CardID
                lblRegstStatus_HidiClass.Text = CResourceUtility.getResource("EditStatus_MODIFY")

            Else
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Exceptions from the plugin show as an error message with the exception text.
            ' updateButtonEnable still runs afterwards.
            MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            objAuth = Nothing
        End Try

        ' 一括登録ボタンのenable制御
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' 読込み(Felica Private)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRead_FelicaPrivate_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_FelicaPrivate_Acs.Click
        ' AUTHINFOREGIST DLLを呼び出す
        Dim objAuth As New DRADEVIO.bt.Library.UserAuth.CFelicaPrivateCardPlugin
        ' Holds the target devices that carry a FeliCa private setting, so their loadable driver
        ' data can be compared.
        Dim felicaPrivateListIClass As CDeviceList = New CDeviceList()
        Dim device As CDevice = New CDevice()
        Dim Message As String = CResourceUtility.getResource("ValidateError_CardAuthSetting")
        Dim Validcheck As Boolean = False

        ' F 機種は felica_private設定を持っていれば上書き
        For Each device In m_TargetDeviceList
            ' As with iClass, the last matching device's LoadableDriverData is what the plugin
            ' receives. WithTypeA and CardType are set the same way whether or not a device
            ' matched.
            If device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelicaPrivate Then
                objAuth.WithTypeA = False
                objAuth.CardType = "FelicaPrivate"
                objAuth.PrivateSetting = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData
                felicaPrivateListIClass.Add(device)
                Validcheck = True
            End If
        Next

        ' With no FeliCa private device among the targets, the plugin uses the form's
        ' EnableFelicaPrivateSetting instead.
        If Not Validcheck Then
            objAuth.WithTypeA = False
            objAuth.CardType = "FelicaPrivate"
            objAuth.PrivateSetting = EnableFelicaPrivateSetting
        End If

        If felicaPrivateListIClass.Count > 1 Then
            For i As Integer = 0 To felicaPrivateListIClass.Count - 2
                ' Stops at the first adjacent pair whose driver data is not Equal, shows the
                ' warning and returns without reading.
                If Not felicaPrivateListIClass(i).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData.Equals(felicaPrivateListIClass(i + 1).DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData) Then
                    MessageBox.Show(Message & vbCrLf & CResourceUtility.getResource("ValidateError_CardAuthSetting_Item_LoadableDriverData"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            Next
        End If

        Try
            If objAuth.ShowDialog(Me) Then
                For Each user As CUserInfo In m_EditUserList
                    ' Same selection and flag rules as the iClass read, applied to the FeliCa
                    ' private bit and fields.
                    If (user.EnableAuthDevice And CUserAuthData.AuthDeviceEnable.FelicaPrivate) = CUserAuthData.AuthDeviceEnable.FelicaPrivate _
                         Or user.EditFlag = CEnumDefine.EEditFlag.New_Regist Then
                        If user.EditFlag = CEnumDefine.EEditFlag.New_Regist Then
                            user.EditFlag = CEnumDefine.EEditFlag.New_Regist
                        Else
                            user.EditFlag = CEnumDefine.EEditFlag.Modify
                        End If
                        user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                        user.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Modify
                        user.UserAuthData.AuthDataFelicaPrivate = objAuth.CardID
                        user.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        user.UserAuthData.AuthData = user.UserAuthData.AuthDataFelicaPrivate
                    End If
                Next

                ' Stored on the form, then the status label is set to the modify text whatever the
                ' number of users updated.
                EnableFelicaPrivateData = objAuth.CardID
                lblRegstStatus_FelicaPrivate.Text = CResourceUtility.getResource("EditStatus_MODIFY")
            Else
                MessageBox.Show(CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show(CResourceUtility.getResource("Message_ReadError") & vbCrLf & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            objAuth = Nothing
        End Try

        ' 一括登録ボタンのenable制御
        updateButtonEnable()
    End Sub
#Region "FCF"
    ''' <summary>
    ''' 削除(FCF)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Fcf_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Fcf_Acs.Click

        ' The entry box is cleared first, before either branch below runs.
        txtCardID_Fcf.Text = ""

        Dim minFlag As CEnumDefine.EEditFlag
        Dim tableEditFLag As New Hashtable
        Dim ds_chk As CUserInfo
        Dim status As String

        ' Keys are the FCF general edit-flag names of original users that hold FCF general data.
        ' Users sharing a flag add only one key, so the table is a set of distinct flags.
        For Each ds_chk In m_OriginalUserList
            If ds_chk.UserAuthData.IsFcfGeneral Then
                tableEditFLag(ds_chk.UserAuthData.Fcf_GenEditFlag.ToString) = ds_chk.UserAuthData.AuthDataFcf
            End If
        Next

        ' Starts from the first original user's overall EditFlag, so at least one original user
        ' must exist. Each key that differs turns minFlag into Normal. Because Normal is the only
        ' value ever written, minFlag stays No_Entry only when that first flag is No_Entry and
        ' every collected flag is No_Entry, or no user has FCF general data. Example: first user
        ' No_Entry with flags {No_Entry, Modify} gives Normal.
        minFlag = m_OriginalUserList.Item(0).EditFlag
        For Each status In tableEditFLag.Keys
            ' Keys are stored as enum names, so Enum.Parse turns each back into an EEditFlag for
            ' the comparison.
            If minFlag <> DirectCast([Enum].Parse(GetType(CEnumDefine.EEditFlag), Convert.ToString(status)), CEnumDefine.EEditFlag) Then
                minFlag = CEnumDefine.EEditFlag.Normal
            End If
        Next

        ' When nothing was ever registered, the card is simply reset to empty with No_Entry; the
        ' user's own EditFlag is left as it is.
        If minFlag = CEnumDefine.EEditFlag.No_Entry Then
            For Each user As CUserInfo In m_EditUserList
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.AuthDataFcf = ""
            Next
            lblRegstStatus_Fcf.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            ' Otherwise every edited user becomes Modify with the card flag Delete. AuthDataFcf
            ' becomes "0", not empty, to mark data that must be removed.
            For Each user As CUserInfo In m_EditUserList
                user.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Delete
                user.UserAuthData.AuthDataFcf = "0"
            Next
            lblRegstStatus_Fcf.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If

        ' Set in both branches, so it records that a delete was requested even when the result was
        ' only a reset.
        m_IsDeletFlag = True

        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Delete for FCF campus cards: same decision as the FCF general delete, using the campus flag
    ''' and AuthDataFcfCam.
    ''' </summary>
    Private Sub btnDelete_FcfCam_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_FcfCam_Acs.Click

        txtCardID_FcfCam.Text = ""

        Dim minFlag As CEnumDefine.EEditFlag
        Dim tableEditFLag As New Hashtable
        Dim ds_chk As CUserInfo
        Dim status As String

        For Each ds_chk In m_OriginalUserList
            If ds_chk.UserAuthData.IsFcfCampus Then
                tableEditFLag(ds_chk.UserAuthData.Fcf_CamEditFlag.ToString) = ds_chk.UserAuthData.AuthDataFcfCam
            End If
        Next

        ' Same rule as the FCF general delete: minFlag can only end as No_Entry if the first
        ' original user's EditFlag is No_Entry and every collected campus flag is No_Entry.
        minFlag = m_OriginalUserList.Item(0).EditFlag
        For Each status In tableEditFLag.Keys
            If minFlag <> DirectCast([Enum].Parse(GetType(CEnumDefine.EEditFlag), Convert.ToString(status)), CEnumDefine.EEditFlag) Then
                minFlag = CEnumDefine.EEditFlag.Normal
            End If
        Next

        If minFlag = CEnumDefine.EEditFlag.No_Entry Then
            For Each user As CUserInfo In m_EditUserList
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.AuthDataFcfCam = ""
            Next
            lblRegstStatus_FcfCam.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            ' The campus card is marked Delete with "0" for every edited user, and each user
            ' becomes Modify.
            For Each user As CUserInfo In m_EditUserList
                user.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Delete
                user.UserAuthData.AuthDataFcfCam = "0"
            Next
            lblRegstStatus_FcfCam.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If

        ' Records the delete request in the form-level flag, in both branches.
        m_IsDeletFlag = True

        updateButtonEnable()
    End Sub
#End Region
#Region "SSFC"
    ''' <summary>
    ''' 削除(SSFC)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Ssfc_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Ssfc_Acs.Click

        txtCardID_Ssfc.Text = ""

        Dim minFlag As CEnumDefine.EEditFlag
        Dim tableEditFLag As New Hashtable
        Dim ds_chk As CUserInfo
        Dim status As String

        ' Gathers the distinct SSFC edit-flag names of original users holding SSFC data, for the
        ' same No_Entry decision.
        For Each ds_chk In m_OriginalUserList
            If ds_chk.UserAuthData.IsSsfc Then
                tableEditFLag(ds_chk.UserAuthData.SsfcEditFlag.ToString) = ds_chk.UserAuthData.AuthDataSsfc
            End If
        Next

        ' The first original user's EditFlag is the starting point, so this also assumes at least
        ' one original user.
        minFlag = m_OriginalUserList.Item(0).EditFlag
        For Each status In tableEditFLag.Keys
            If minFlag <> DirectCast([Enum].Parse(GetType(CEnumDefine.EEditFlag), Convert.ToString(status)), CEnumDefine.EEditFlag) Then
                minFlag = CEnumDefine.EEditFlag.Normal
            End If
        Next

        If minFlag = CEnumDefine.EEditFlag.No_Entry Then
            For Each user As CUserInfo In m_EditUserList
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.AuthDataSsfc = ""
            Next
            lblRegstStatus_Ssfc.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            ' Any mix of flags leads here: SSFC data becomes "0" with flag Delete, and each user
            ' becomes Modify.
            For Each user As CUserInfo In m_EditUserList
                user.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Delete
                user.UserAuthData.AuthDataSsfc = "0"
            Next
            lblRegstStatus_Ssfc.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If

        ' Form-level delete flag, set whichever branch ran.
        m_IsDeletFlag = True

        updateButtonEnable()
    End Sub
#End Region
#Region "HID"
    ''' <summary>
    ''' 削除(HID)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Hid_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Hid_Acs.Click

        ' Unlike the other delete handlers, this one clears no text box before deciding.
        Dim minFlag As CEnumDefine.EEditFlag
        Dim tableEditFLag As New Hashtable
        Dim ds_chk As CUserInfo
        Dim status As String

        ' Gathers the distinct HID edit-flag names of original users holding HID data.
        For Each ds_chk In m_OriginalUserList
            If ds_chk.UserAuthData.IsHid Then
                tableEditFLag(ds_chk.UserAuthData.HidEditFlag.ToString) = ds_chk.UserAuthData.AuthDataHid
            End If
        Next

        ' Example: first original user Modify with HID flags {Modify} gives Modify, which is not
        ' No_Entry, so the Delete branch runs.
        minFlag = m_OriginalUserList.Item(0).EditFlag
        For Each status In tableEditFLag.Keys
            If minFlag <> DirectCast([Enum].Parse(GetType(CEnumDefine.EEditFlag), Convert.ToString(status)), CEnumDefine.EEditFlag) Then
                minFlag = CEnumDefine.EEditFlag.Normal
            End If
        Next

        ' With no HID registration to remove, the HID data is reset to empty with No_Entry.
        If minFlag = CEnumDefine.EEditFlag.No_Entry Then
            For Each user As CUserInfo In m_EditUserList
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.No_Entry
                user.UserAuthData.AuthDataHid = ""
            Next
            lblRegstStatus_Hid.Text = CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            ' Marks HID data for removal with "0" and flag Delete, and makes each edited user
            ' Modify.
            For Each user As CUserInfo In m_EditUserList
                user.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                user.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Delete
                user.UserAuthData.AuthDataHid = "0"
            Next
            lblRegstStatus_Hid.Text = CResourceUtility.getResource("EditStatus_DELETE")
        End If

        m_IsDeletFlag = True

        ' Refreshes the bulk registration button so it reflects the new edit state.
        updateButtonEnable()
    End Sub
#End Region


End Class
End Namespace
