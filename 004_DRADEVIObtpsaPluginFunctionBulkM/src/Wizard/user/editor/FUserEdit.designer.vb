Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents tbpCardTypeFCFCamps As System.Windows.Forms.TabPage
    Friend WithEvents pnlFcfCam As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_FcfCam As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_FcfCam As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_FcfCam As System.Windows.Forms.RadioButton
    Friend WithEvents txtCardID_FcfCam As System.Windows.Forms.TextBox
    Friend WithEvents lblRegstStatus_FcfCam As System.Windows.Forms.Label
    Friend WithEvents btnDelete_FcfCam_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_FcfCam_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpCardTypeHid As System.Windows.Forms.TabPage
    Friend WithEvents pnlHid As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_Hid As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_Hid As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_Hid As System.Windows.Forms.RadioButton
    Friend WithEvents lblRegstStatus_Hid As System.Windows.Forms.Label
    Friend WithEvents btnDelete_Hid_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_Hid_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpCardTypeOther As System.Windows.Forms.TabPage
    Friend WithEvents pnlOtherIc As System.Windows.Forms.Panel
    Friend WithEvents lblRegstTitle_OtherIc As System.Windows.Forms.Label
    Friend WithEvents lblRegstStatus_OtherIc As System.Windows.Forms.Label
    Friend WithEvents btnDelete_OtherIc_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpCardTypeSsfc As System.Windows.Forms.TabPage
    Friend WithEvents pnlSsfc As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_Ssfc As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_Ssfc As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_Ssfc As System.Windows.Forms.RadioButton
    Friend WithEvents txtCardID_Ssfc As System.Windows.Forms.TextBox
    Friend WithEvents lblRegstStatus_Ssfc As System.Windows.Forms.Label
    Friend WithEvents btnDelete_Ssfc_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_Ssfc_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpAu102 As System.Windows.Forms.TabPage
    Friend WithEvents pnlAu102 As System.Windows.Forms.Panel
    Friend WithEvents btnDeleteBio102 As System.Windows.Forms.Button
    Friend WithEvents btnBioRead102_Acs As System.Windows.Forms.Button
    Friend WithEvents lblBioStatus102 As System.Windows.Forms.Label
    Friend WithEvents lblBiometric102 As System.Windows.Forms.Label
    Friend WithEvents tbpCardTypeMifarePid As System.Windows.Forms.TabPage
    Friend WithEvents pnlMifarePid As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_MifarePid As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_MifarePid As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_MifarePid As System.Windows.Forms.RadioButton
    Friend WithEvents lblRegstStatus_MifarePid As System.Windows.Forms.Label
    Friend WithEvents btnDelete_MifarePid_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_MifarePid_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpCardTypeLegicPid As System.Windows.Forms.TabPage
    Friend WithEvents pnlLegicPid As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_LegicPid As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_LegicPid As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_LegicPid As System.Windows.Forms.RadioButton
    Friend WithEvents lblRegstStatus_LegicPid As System.Windows.Forms.Label
    Friend WithEvents btnDelete_LegicPid_Acs As System.Windows.Forms.Button
    Friend WithEvents btnRead_LegicPid_Acs As System.Windows.Forms.Button
    Friend WithEvents tbpCardTypeHidiClass As System.Windows.Forms.TabPage
    Friend WithEvents pnlHidiClass As System.Windows.Forms.Panel
    Friend WithEvents lblRegstTitle_HidiClass As System.Windows.Forms.Label
    Friend WithEvents lblRegstStatus_HidiClass As System.Windows.Forms.Label
    Friend WithEvents btnDelete_HidiClass_Acs As System.Windows.Forms.Button
    Friend WithEvents lblCardIdTitle_HidiClass As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_HidiClass As System.Windows.Forms.RadioButton
    Friend WithEvents btnRead_HidiClass_Acs As System.Windows.Forms.Button
    Friend WithEvents tbAccountStop As System.Windows.Forms.TabPage
    Friend WithEvents chkAccountStop_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkEdittAccountStop_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents tbEmpowermentAuthority As System.Windows.Forms.TabPage
    Friend WithEvents chkEmpowermentEdit_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpowermentBoxAdmin_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpowermentAdmin_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAddressManualInput As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddressManualInput As System.Windows.Forms.Label
    Friend WithEvents tbpCardTypeFelicaPrivate As System.Windows.Forms.TabPage
    Friend WithEvents pnlFelicaPrivate As System.Windows.Forms.Panel
    Friend WithEvents lblCardIdTitle_FelicaPrivate As System.Windows.Forms.Label
    Friend WithEvents lblRegstTitle_FelicaPrivate As System.Windows.Forms.Label
    Friend WithEvents rdoUseReader_FelicaPrivate As System.Windows.Forms.RadioButton
    Friend WithEvents lblRegstStatus_FelicaPrivate As System.Windows.Forms.Label
    ''' <summary>
    ''' Creates every control the form declares (each named after its field, so the resource texts
    ''' find it and its Handles join), then lays out those the editor shows: the user's name,
    ''' password and address with their edit boxes, the tabs the editor adds as the devices need
    ''' them (track, function limits, counter limits, biometric, IC card, account stop,
    ''' administrator rights, custom patterns) and OK/Cancel.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        For Each field As System.Reflection.PropertyInfo In GetType(FUserEdit).GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.DeclaredOnly)
            If Not GetType(System.ComponentModel.Component).IsAssignableFrom(field.PropertyType) OrElse Not field.CanWrite OrElse field.GetIndexParameters().Length > 0 OrElse field.PropertyType.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
            If field.GetValue(Me, Nothing) IsNot Nothing Then Continue For
            Dim created As Object = Activator.CreateInstance(field.PropertyType)
            If TypeOf created Is Control Then DirectCast(created, Control).Name = field.Name
            field.SetValue(Me, created, Nothing)
        Next
        Me.SuspendLayout()
        Dim place As Action(Of Control, Control, Integer, Integer, Integer, Integer) = _
            Sub(target As Control, parent As Control, x As Integer, y As Integer, width As Integer, height As Integer)
                target.SetBounds(x, y, width, height)
                parent.Controls.Add(target)
            End Sub

        place(lblUserName_Acs, Me, 12, 15, 150, 20) : place(txtUserName, Me, 170, 12, 250, 22)
        place(lblPassword, Me, 12, 45, 150, 20) : place(txtPassword, Me, 170, 42, 250, 22) : place(chkEditPassword_Acs, Me, 430, 42, 190, 22)
        txtPassword.UseSystemPasswordChar = True
        ' the validator's keys (CDefineUser) of the fields it checks
        txtUserName.Tag = "UserName" : txtPassword.Tag = "Password" : txtAddress.Tag = "Address"
        place(lblAddress, Me, 12, 75, 150, 20) : place(txtAddress, Me, 170, 72, 250, 22) : place(chkEditAddress_Acs, Me, 430, 72, 190, 22)
        place(chkSync, Me, 170, 100, 250, 22)
        place(tabUserData, Me, 12, 128, 616, 330)

        For Each page As TabPage In New TabPage() {tbpTrack, tbpFunctionLimit3Way, tbpFunctionLimit, tbpCounterLimit, tbpAu101, tbpAu102, tbpICCardAuth, tbAccountStop, tbEmpowermentAuthority, tbpCustomPattern}
            tabUserData.Controls.Add(page)
        Next
        place(lblTrack, tbpTrack, 12, 15, 120, 20) : place(cmbTracks, tbpTrack, 140, 12, 250, 22) : place(chkSynchronizedTrack, tbpTrack, 140, 42, 300, 22)
        cmbTracks.DropDownStyle = ComboBoxStyle.DropDownList
        place(lblFunctionLimist_Acs, tbpFunctionLimit, 12, 8, 300, 20) : place(clbFunctionLimit, tbpFunctionLimit, 12, 30, 300, 250)
        clbFunctionLimit.CheckOnClick = True
        place(lblAddressManualInput, tbpFunctionLimit, 325, 30, 250, 20) : place(cmbAddressManualInput, tbpFunctionLimit, 325, 52, 200, 22)
        cmbAddressManualInput.DropDownStyle = ComboBoxStyle.DropDownList
        place(lblFunctionLimist3Way_Acs, tbpFunctionLimit3Way, 12, 8, 300, 20) : place(dgvFunctionLimit, tbpFunctionLimit3Way, 12, 30, 585, 265)
        place(chkLimitTotal_Acs, tbpCounterLimit, 12, 15, 200, 22) : place(txtLimitTotal, tbpCounterLimit, 220, 15, 100, 22) : place(lblTotalLimitCurrent, tbpCounterLimit, 330, 18, 250, 20)
        place(chkLimitColor_Acs, tbpCounterLimit, 12, 45, 200, 22) : place(txtLimitColor, tbpCounterLimit, 220, 45, 100, 22) : place(lblColorLimitCurrent, tbpCounterLimit, 330, 48, 250, 20)
        place(chkLimitBw_Acs, tbpCounterLimit, 12, 75, 200, 22) : place(txtLimitBw, tbpCounterLimit, 220, 75, 100, 22) : place(lblBwLimitCurrent, tbpCounterLimit, 330, 78, 250, 20)
        txtLimitTotal.Tag = "TotalPrint.Limit" : txtLimitColor.Tag = "ColorPrint.Limit" : txtLimitBw.Tag = "BwPrint.Limit"
        chkLimitTotal_Acs.ThreeState = True : chkLimitColor_Acs.ThreeState = True : chkLimitBw_Acs.ThreeState = True
        place(pnlAu101, tbpAu101, 0, 0, 600, 290)
        place(lblBiometric101, pnlAu101, 12, 15, 150, 20) : place(lblBioStatus101, pnlAu101, 170, 15, 200, 20)
        place(btnBioRead101_Acs, pnlAu101, 170, 45, 100, 25) : place(btnDeleteBio101, pnlAu101, 280, 45, 100, 25)
        place(pnlAu102, tbpAu102, 0, 0, 600, 290)
        place(lblBiometric102, pnlAu102, 12, 15, 150, 20) : place(lblBioStatus102, pnlAu102, 170, 15, 200, 20)
        place(btnBioRead102_Acs, pnlAu102, 170, 45, 100, 25) : place(btnDeleteBio102, pnlAu102, 280, 45, 100, 25)
        place(lblICCardList, tbpICCardAuth, 12, 8, 300, 20) : place(lstICCardSetting, tbpICCardAuth, 12, 30, 470, 250)
        place(btnRead_ICCard_Acs, tbpICCardAuth, 490, 30, 105, 25) : place(btnInput_ICCard_Acs, tbpICCardAuth, 490, 60, 105, 25) : place(btnDelete_ICCard_Acs, tbpICCardAuth, 490, 90, 105, 25)
        place(chkEdittAccountStop_Acs, tbAccountStop, 12, 15, 300, 22) : place(chkAccountStop_Acs, tbAccountStop, 12, 45, 300, 22)
        chkAccountStop_Acs.ThreeState = True
        place(chkEmpowermentEdit_Acs, tbEmpowermentAuthority, 12, 15, 300, 22)
        place(chkEmpowermentAdmin_Acs, tbEmpowermentAuthority, 30, 45, 300, 22) : place(chkEmpowermentBoxAdmin_Acs, tbEmpowermentAuthority, 30, 75, 300, 22)
        place(chkEmpowermentEditAdminType, tbEmpowermentAuthority, 30, 105, 300, 22)
        place(lblEmowermentAdminType, tbEmpowermentAuthority, 50, 138, 150, 20) : place(cmbEmpowermentAdminType, tbEmpowermentAuthority, 210, 135, 200, 22)
        cmbEmpowermentAdminType.DropDownStyle = ComboBoxStyle.DropDownList
        place(chkEmpowermentSecurity_Acs, tbEmpowermentAuthority, 50, 165, 300, 22) : place(chkEmpowermentNetwork_Acs, tbEmpowermentAuthority, 50, 195, 300, 22) : place(chkEmpowermentAuthentication_Acs, tbEmpowermentAuthority, 50, 225, 300, 22)
        place(grpCustomPattern, tbpCustomPattern, 12, 10, 580, 110) : place(grpScanCustomPattern, tbpCustomPattern, 12, 130, 580, 110)
        place(chkCopyCustomPatternEnable, grpCustomPattern, 12, 22, 300, 22) : place(lblCopyCustomPattern, grpCustomPattern, 30, 58, 150, 20) : place(cmbCopyCustomPattern, grpCustomPattern, 190, 55, 200, 22)
        place(chkScanCustomPatternEnable, grpScanCustomPattern, 12, 22, 300, 22) : place(lblScanCustomPattern, grpScanCustomPattern, 30, 58, 150, 20) : place(cmbScanCustomPattern, grpScanCustomPattern, 190, 55, 200, 22)
        cmbCopyCustomPattern.DropDownStyle = ComboBoxStyle.DropDownList : cmbScanCustomPattern.DropDownStyle = ComboBoxStyle.DropDownList

        place(pnlFooter, Me, 0, 466, 640, 44)
        place(lnkHelp, pnlFooter, 12, 14, 100, 20) : place(btnOK, pnlFooter, 445, 9, 85, 26) : place(btnCancel, pnlFooter, 540, 9, 85, 26)
        btnCancel.DialogResult = DialogResult.Cancel
        Me.CancelButton = btnCancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(640, 510)
        Me.Name = "FUserEdit"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
