' These partial-form members set the check boxes, limit fields and enable states of the user
' editor from Hashtables whose keys are the values read for the edited entries, and choose a card
' reader plugin. A table with more than one key is treated as mixed and shown as Indeterminate or
' "-", with an edit check box revealed where one exists. setEmpowermentAuthority fills the
' authority controls and then calls SetControlEnable, which resets everything through
' AllControlDisable before re-enabling. UseReaderForTypeACard matches bit flags built from the
' target devices' card settings against flags built from the installed plugins.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.TypeA
Imports DRADEVIO.bt.Library.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Network.ProtocolSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Option.ScanOption.SettingInfoForEachUser.SwitchingLimit
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.UserControls
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.Controls

Namespace Wizard.user.editor
    Partial Public Class FUserEdit
        Inherits System.Windows.Forms.Form

#Region "Account codes"
        ''' <summary>
        ''' This method updates GUI according to the function limits corresponding to selected data.
        ''' </summary>
        Private Sub updateToGui_FunctionLimitType2()
        End Sub
#End Region

#Region "Mic Control"

        ''' <summary>
        ''' Returns the reader plugin to use: TypeA is weight 4, Mifare PID 2 and Legic PID 1. The
        ''' flags the devices ask for are ANDed with the flags of the installed plugins, and the
        ''' highest common bit wins. With no common bit, the first installed plugin in the order
        ''' TypeA, Mifare PID, Legic PID is used, and NONE is returned only if none is installed.
        ''' </summary>
        Private Function UseReaderForTypeACard() As TypeAPlugin

            Dim bLegicPid As Boolean
            Dim bMifarePid As Boolean
            Dim bTypeA As Boolean
            Dim bEnableLegicBiomety As Boolean = False

            bLegicPid = False
            bMifarePid = False
            bTypeA = False

            Dim legicPidPlugin As CLegicPidCardPlugin = New CLegicPidCardPlugin()
            Dim mifarePidPlugin As CMifarePidCardPlugin = New CMifarePidCardPlugin()
            Dim ICCardPlugin As CICCardPlugin = New CICCardPlugin()

            Dim perIPFlag As Integer = 0
            Dim backgroundFlag As Integer = 0
            Dim andResult As Integer = 0

            ' Each device sets at most one flag because of the ElseIf chain. Legic PID is tested
            ' first, so a device with Legic PID, Mifare PID and Mifare all on counts only as Legic
            ' PID. A device without EnableMifare sets no flag.
            For Each oCDevice As CDevice In Me.m_TargetDeviceList
                With oCDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                    If (.EnableLegicPid = True AndAlso .EnableMifare = True) Then
                        bLegicPid = True
                    ElseIf (.EnableMifarePid = True AndAlso .EnableMifare = True) Then
                        bMifarePid = True
                    ElseIf (.EnableMifare = True) Then
                        bTypeA = True
                    End If
                End With
            Next
            ' The Booleans are combined over all devices, so mixed devices add up. For example,
            ' one TypeA device and one Legic PID device give perIPFlag 4 + 1 = 5.
            If bTypeA Then
                perIPFlag = 4
            End If
            If bMifarePid Then
                perIPFlag = perIPFlag + 2
            End If
            If bLegicPid Then
                perIPFlag = perIPFlag + 1
            End If

            ' This builds the same weights from the installed plugins. For example, only the
            ' Mifare PID and Legic PID plugins installed gives backgroundFlag 3.
            bEnableLegicBiomety = legicPidPlugin.IsInstalled()
            Dim bEnableMifareBiomety As Boolean = mifarePidPlugin.IsInstalled()
            Dim bEnableTypeA As Boolean = ICCardPlugin.IsInstalled()

            If bEnableTypeA Then
                backgroundFlag = 4
            End If
            If bEnableMifareBiomety Then
                backgroundFlag = backgroundFlag + 2
            End If
            If bEnableLegicBiomety Then
                backgroundFlag = backgroundFlag + 1
            End If

            ' Continuing the example, 5 And 3 gives 1, so LEGIC_PID is returned. perIPFlag 4
            ' against backgroundFlag 3 gives 0, which goes to the fallback.
            andResult = perIPFlag And backgroundFlag

            ' With no overlap, the device settings are ignored and the installed plugins alone
            ' decide. An empty device list also lands here, because perIPFlag stays 0.
            If (andResult = 0) Then

                If (bEnableTypeA) Then
                    Return TypeAPlugin.TYPE_A
                ElseIf (bEnableMifareBiomety) Then
                    Return TypeAPlugin.MYFARE_PID
                ElseIf (bEnableLegicBiomety) Then
                    Return TypeAPlugin.LEGIC_PID
                End If

            Else

                ' When several bits overlap, the highest one wins. An overlap of 3 returns
                ' MYFARE_PID.
                If ((andResult And 4) = 4) Then
                    Return TypeAPlugin.TYPE_A
                ElseIf ((andResult And 2) = 2) Then
                    Return TypeAPlugin.MYFARE_PID
                ElseIf ((andResult And 1) = 1) Then
                    Return TypeAPlugin.LEGIC_PID
                End If

            End If

            'default
            Return TypeAPlugin.NONE
        End Function

        ''' <summary>
        ''' This function will set checkbox status according to the input param count,
        ''' the checkbox can be Enable/Disable/Indeterminate
        ''' </summary>
        Private Sub setCheckStatus(ByVal rowIndex As Integer, ByVal table As Hashtable)

            ' Count = 2 is read as both True and False being present, so the row shows
            ' Indeterminate. An empty table falls through to Unchecked, because Contains tests for
            ' a key equal to True.
            Dim status As CheckState

            If (table.Count = 2) Then
                status = CheckState.Indeterminate
            ElseIf (table.Contains(True)) Then
                status = CheckState.Checked
            Else
                status = CheckState.Unchecked
            End If
            ' rowIndex must be a valid item index of clbFunctionLimit, because the state is
            ' written to that row.
            clbFunctionLimit.SetItemCheckState(rowIndex, status)
        End Sub

        ''' <summary>
        ''' With mixed values, the account stop box is made Indeterminate and disabled, and the edit
        ''' box is shown unchecked so the value is only changed if the user opts in. With a single
        ''' value, or none, the edit box is hidden and checked so the shown state is applied. The
        ''' string key "On" means on, and an empty table gives Unchecked.
        ''' </summary>
        Private Sub setAccountStop(ByVal table As Hashtable)
            If table.Count > 1 Then
                chkEdittAccountStop_Acs.Visible = True
                chkEdittAccountStop_Acs.Checked = False
                chkAccountStop_Acs.Checked = True
                chkAccountStop_Acs.Enabled = False
                chkAccountStop_Acs.CheckState = CheckState.Indeterminate
            ElseIf table.Contains("On") Then
                chkAccountStop_Acs.CheckState = CheckState.Checked
                chkEdittAccountStop_Acs.Visible = False
                chkEdittAccountStop_Acs.Checked = True
            Else
                chkAccountStop_Acs.CheckState = CheckState.Unchecked
                chkEdittAccountStop_Acs.Visible = False
                chkEdittAccountStop_Acs.Checked = True
            End If
        End Sub

#Region "SetControlEnable and disable"

        ''' <summary>
        ''' Every control is first reset by AllControlDisable, so anything not re-enabled below
        ''' stays disabled. Nothing beyond that reset happens unless chkEmpowermentEdit_Acs is
        ''' checked.
        ''' </summary>
        Private Sub SetControlEnable()
            AllControlDisable()
            If chkEmpowermentEdit_Acs.Checked Then
                ' The CheckState test is needed because a WinForms CheckBox reports Checked as
                ' True while it is Indeterminate. A mixed admin-type edit box therefore does not
                ' enable the combo.
                If (chkEmpowermentEditAdminType.Checked And Not chkEmpowermentEditAdminType.CheckState.Equals(CheckState.Indeterminate)) Then
                    ' The Integer values convert to Boolean, so 1 enables a control and 0 disables
                    ' it.
                    lblEmowermentAdminType.Enabled = 1
                    cmbEmpowermentAdminType.Enabled = 1
                    chkEmpowermentAuthentication_Acs.Enabled = 0
                    chkEmpowermentNetwork_Acs.Enabled = 0
                    chkEmpowermentSecurity_Acs.Enabled = 0
                    ' Only AdminIndividual enables the three sub-authority boxes. NoAdmin and
                    ' AdminAll leave them disabled, as set just above.
                    If cmbEmpowermentAdminType.SelectedValue.ToString.Equals("NoAdmin") Then
                    End If
                    If cmbEmpowermentAdminType.SelectedValue.ToString.Equals("AdminIndividual") Then
                        chkEmpowermentAuthentication_Acs.Enabled = 1
                        chkEmpowermentNetwork_Acs.Enabled = 1
                        chkEmpowermentSecurity_Acs.Enabled = 1
                    End If
                    If cmbEmpowermentAdminType.SelectedValue.ToString.Equals("AdminAll") Then
                    End If
                Else
                    ' While the admin type is not being edited, only the plain admin check box
                    ' becomes editable.
                    chkEmpowermentAdmin_Acs.Enabled = 1
                End If
                ' The box admin check box is editable whenever editing is on, whichever admin
                ' branch ran.
                chkEmpowermentBoxAdmin_Acs.Enabled = 1
            End If

        End Sub

        ''' <summary>
        ''' The edit-admin-type box follows the edit check box. Every other authority control is
        ''' disabled, so that SetControlEnable can enable just what applies.
        ''' </summary>
        Private Sub AllControlDisable()
            If chkEmpowermentEdit_Acs.Checked Then
                chkEmpowermentEditAdminType.Enabled = 1
            Else
                chkEmpowermentEditAdminType.Enabled = 0
            End If
            chkEmpowermentAdmin_Acs.Enabled = 0
            chkEmpowermentAuthentication_Acs.Enabled = 0
            chkEmpowermentNetwork_Acs.Enabled = 0
            chkEmpowermentSecurity_Acs.Enabled = 0
            chkEmpowermentBoxAdmin_Acs.Enabled = 0
            cmbEmpowermentAdminType.Enabled = 0
            lblEmowermentAdminType.Enabled = 0
        End Sub

#End Region

        ''' <summary>
        ''' The edit box starts hidden and checked, which means the values shown are applied. A
        ''' mixed Admin, BoxAdmin or AdminType table reveals it unchecked. Each table counts as on
        ''' if it holds the string key "On" or the Boolean key True.
        ''' </summary>
        Private Sub setEmpowermentAuthority(ByVal tableAdmin As Hashtable, ByVal tableBoxAdmin As Hashtable, ByVal tableEditAdminType As Hashtable, ByVal tableAdminType As Hashtable, ByVal tableSecurity As Hashtable, ByVal tableNetwork As Hashtable, ByVal tableAuthentication As Hashtable)
            chkEmpowermentEdit_Acs.Visible = False
            chkEmpowermentEdit_Acs.Checked = True

            'Admin Start
            If tableAdmin.Count > 1 Then
                chkEmpowermentAdmin_Acs.Checked = True
                chkEmpowermentAdmin_Acs.CheckState = CheckState.Indeterminate
                chkEmpowermentEdit_Acs.Visible = True
                chkEmpowermentEdit_Acs.Checked = False
            ElseIf tableAdmin.Contains("On") Then
                chkEmpowermentAdmin_Acs.CheckState = CheckState.Checked
            ElseIf tableAdmin.ContainsKey(True) Then
                chkEmpowermentAdmin_Acs.CheckState = CheckState.Checked
            Else
                chkEmpowermentAdmin_Acs.CheckState = CheckState.Unchecked
            End If
            'BoxAdmin Start
            If tableBoxAdmin.Count > 1 Then
                chkEmpowermentBoxAdmin_Acs.Checked = True
                chkEmpowermentBoxAdmin_Acs.CheckState = CheckState.Indeterminate
                chkEmpowermentEdit_Acs.Visible = True
                chkEmpowermentEdit_Acs.Checked = False
            ElseIf tableBoxAdmin.Contains("On") Then
                chkEmpowermentBoxAdmin_Acs.CheckState = CheckState.Checked
            ElseIf tableBoxAdmin.ContainsKey(True) Then
                chkEmpowermentBoxAdmin_Acs.CheckState = CheckState.Checked
            Else
                chkEmpowermentBoxAdmin_Acs.CheckState = CheckState.Unchecked
            End If

            ' A mixed Security, Network or Authentication value clears the box. It shows
            ' Indeterminate only when the admin type is uniform, and otherwise stays Unchecked.
            ' These three tables never reveal the edit box.
            If tableSecurity.Count > 1 Then
                chkEmpowermentSecurity_Acs.Checked = False
                If tableAdminType.Count = 1 Then
                    chkEmpowermentSecurity_Acs.CheckState = CheckState.Indeterminate
                End If
            ElseIf tableSecurity.Contains("On") Then
                chkEmpowermentSecurity_Acs.CheckState = CheckState.Checked
            ElseIf tableSecurity.ContainsKey(True) Then
                chkEmpowermentSecurity_Acs.CheckState = CheckState.Checked
            Else
                chkEmpowermentSecurity_Acs.CheckState = CheckState.Unchecked
            End If

            If tableNetwork.Count > 1 Then
                chkEmpowermentNetwork_Acs.Checked = False
                If tableAdminType.Count = 1 Then
                    chkEmpowermentNetwork_Acs.CheckState = CheckState.Indeterminate
                End If
            ElseIf tableNetwork.Contains("On") Then
                chkEmpowermentNetwork_Acs.CheckState = CheckState.Checked
            ElseIf tableNetwork.ContainsKey(True) Then
                chkEmpowermentNetwork_Acs.CheckState = CheckState.Checked
            Else
                chkEmpowermentNetwork_Acs.CheckState = CheckState.Unchecked
            End If

            If tableAuthentication.Count > 1 Then
                chkEmpowermentAuthentication_Acs.Checked = False
                If tableAdminType.Count = 1 Then
                    chkEmpowermentAuthentication_Acs.CheckState = CheckState.Indeterminate
                End If
            ElseIf tableAuthentication.Contains("On") Then
                chkEmpowermentAuthentication_Acs.CheckState = CheckState.Checked
            ElseIf tableAuthentication.ContainsKey(True) Then
                chkEmpowermentAuthentication_Acs.CheckState = CheckState.Checked
            Else
                chkEmpowermentAuthentication_Acs.CheckState = CheckState.Unchecked
            End If

            ' A mixed edit-admin-type value makes that box Indeterminate. SetControlEnable then
            ' keeps the combo disabled.
            If tableEditAdminType.Count > 1 Then
                chkEmpowermentEditAdminType.Checked = True
                chkEmpowermentEditAdminType.CheckState = CheckState.Indeterminate
            ElseIf tableEditAdminType.Contains("On") Then
                chkEmpowermentEditAdminType.CheckState = CheckState.Checked
            ElseIf tableEditAdminType.ContainsKey(True) Then
                chkEmpowermentEditAdminType.CheckState = CheckState.Checked
            Else
                chkEmpowermentEditAdminType.CheckState = CheckState.Unchecked
            End If

            ' A mixed admin type reveals the edit box and defaults the combo to NoAdmin. An empty
            ' table leaves the combo's current selection unchanged.
            If tableAdminType.Count > 1 Then
                chkEmpowermentEdit_Acs.Visible = True
                chkEmpowermentEdit_Acs.Checked = False
                cmbEmpowermentAdminType.SelectedValue = "NoAdmin"
            ElseIf tableAdminType.Contains("AdminAll") Then
                cmbEmpowermentAdminType.SelectedValue = "AdminAll"
            ElseIf tableAdminType.Contains("AdminIndividual") Then
                cmbEmpowermentAdminType.SelectedValue = "AdminIndividual"
            ElseIf tableAdminType.Contains("NoAdmin") Then
                cmbEmpowermentAdminType.SelectedValue = "NoAdmin"
            End If
            ' If every target device reports IsBoxAdmin False, the box admin check box is hidden.
            ' With an empty device list, 0 equals Count, so it is hidden as well.
            Dim iBoxAdminFalseOnCount As Integer = 0
            For Each oCDevice As CDevice In Me.m_TargetDeviceList
                If oCDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsBoxAdmin = False Then
                    iBoxAdminFalseOnCount = iBoxAdminFalseOnCount + 1
                End If
            Next
            If (iBoxAdminFalseOnCount = m_TargetDeviceList.Count) Then
                chkEmpowermentBoxAdmin_Acs.Visible = False
            End If
            ' This must run last, because SetControlEnable reads the check states and the combo
            ' value set above.
            SetControlEnable()
        End Sub

        ''' <summary>
        ''' Count = 2 is read as both on and off being present, so the check box shows Indeterminate
        ''' and the text box is disabled with "-". If the limit is off, or the table is empty, the
        ''' result is the same except that the box is Unchecked.
        ''' </summary>
        Private Sub setLimit(ByVal targetCheckBox As CheckBox, ByVal targetTextBox As TextBox, ByVal LimitOnTalbe As Hashtable, ByVal LimitValueTable As Hashtable)

            If LimitOnTalbe.Count = 2 Then
                targetCheckBox.CheckState = CheckState.Indeterminate
                targetTextBox.Enabled = False
                targetTextBox.Text = "-"
            ElseIf LimitOnTalbe.Contains(True) Then
                targetCheckBox.CheckState = CheckState.Checked
                targetTextBox.Enabled = True
            Else
                targetCheckBox.CheckState = CheckState.Unchecked
                targetTextBox.Enabled = False
                targetTextBox.Text = "-"
            End If

            ' When the limit is on, the text shows the first key of LimitValueTable. That table
            ' must hold at least one key, because reading Current after a failed MoveNext throws.
            ' Hashtable key order is not defined, so if the table holds several values, any one of
            ' them may be shown.
            If (targetCheckBox.CheckState = CheckState.Checked) Then
                Dim ator As IEnumerator = LimitValueTable.Keys.GetEnumerator()
                ator.MoveNext()
                targetTextBox.Text = Convert.ToString(ator.Current)
            End If
        End Sub

        ''' <summary>
        ''' setOriginalLimit
        ''' </summary>
        Private Sub setOriginalLimit(ByVal targetLabel As Label, ByVal LimitOnTalbe As Hashtable, ByVal LimitValueTable As Hashtable)

            ' This is the read-only counterpart of setLimit and fills a label instead. A mixed or
            ' off limit shows "-".
            If LimitOnTalbe.Count = 2 Then

                targetLabel.Text = "-"

            ElseIf LimitOnTalbe.Contains(True) Then

                ' As in setLimit, the first key of LimitValueTable is shown, so that table must
                ' not be empty while the limit is on.
                Dim ator As IEnumerator = LimitValueTable.Keys.GetEnumerator()
                ator.MoveNext()
                targetLabel.Text = Convert.ToString(ator.Current)
            Else

                targetLabel.Text = "-"

            End If

        End Sub

#End Region

    End Class

End Namespace
