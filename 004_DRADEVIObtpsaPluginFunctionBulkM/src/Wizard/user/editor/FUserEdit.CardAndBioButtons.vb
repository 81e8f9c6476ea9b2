' Handles the card, biometric and checkbox events of the bulk user editor, applying each change to
' every user in the edit list at once. A MIFARE-field card read goes through one of three plugin
' dialogs, chosen by m_UsePluginForTypeA. The card ID is written into each qualifying user's auth
' data and edit flags, and then the status label and ID text box are refreshed. The delete
' handlers compare edit flags across m_OriginalUserList to choose between clearing the data
' outright and marking it for deletion. Every read and delete handler sets state and then calls
' updateButtonEnable, so the IC-card list buttons match the current selection.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.Library.DeviceCommon

Namespace Wizard.user.editor

Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

#Region "変数"

#End Region

    ''' <summary>
    ''' Reads a card through the plugin chosen by m_UsePluginForTypeA and copies its ID to the
    ''' selected users. If the setting matches none of the three branches, no dialog opens, but the
    ''' buttons are still refreshed at the end.
    ''' </summary>
    Private Sub btnMIFARERead_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMIFARERead_Acs.Click
        If m_UsePluginForTypeA = TypeAPlugin.TYPE_A Then
            'TypeA(旧型 or 後期型)
            Dim cardPlugin As New bt.Library.UserAuth.CICCardPlugin()
            Dim arrCardData As New System.Collections.Specialized.StringCollection()
            ' The generic IC card plugin is told to read MIFARE cards, with its TypeA option off
            ' in this branch.
            cardPlugin.CardType = "Mifare"
            cardPlugin.WithTypeA = False

            Try
                ' A true result from the dialog counts as a successful read; anything else leaves
                ' all users untouched and shows the read-error message.
                If cardPlugin.ShowDialog(Me) Then
                    Dim user As CUserInfo
                    For Each user In m_EditUserList
                        ' Only users with the 8 bit set in EnableAuthDevice, or users pending
                        ' addition, get the card ID. For example, EnableAuthDevice 12 (8+4)
                        ' qualifies, while 4 does not unless the user's EditFlag is ADD.
                        If (user.EnableAuthDevice And 8) = 8 OrElse user.EditFlag = EEditFlag.ADD Then
                            ' A pending ADD is kept so that a new user is not turned into a
                            ' modification; every other qualifying user becomes MODIFY.
                            If user.EditFlag = (EEditFlag.ADD) Then
                                user.EditFlag = EEditFlag.ADD
                            Else
                                user.EditFlag = EEditFlag.MODIFY
                            End If
                            ' Both the overall auth-data flag and the MIFARE-specific flag must be
                            ' MODIFY for the new ID to count as a change.
                            user.UserAuthData.EditFlag = EEditFlag.MODIFY
                            user.UserAuthData.MifareEditFlag = EEditFlag.MODIFY
                            user.UserAuthData.AuthDataMifare = cardPlugin.CardID
                        End If
                    Next

                    lblMIFAREStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_MODIFY")
                    ' EnableMifareData keeps the ID just read, alongside the text box that shows
                    ' it.
                    EnableMifareData = cardPlugin.CardID
                    txtMIFARECardID.Text = cardPlugin.CardID

                Else
                    MessageBox.Show(bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Catch ex As Exception
                ' Any exception raised by the plugin is shown to the user instead of leaving the
                ' click handler.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The Finally block runs on success, on read failure and on exception alike.
                cardPlugin = Nothing
                ' The floating-point control word is reset after the plugin dialog, but only in
                ' this branch; the other two plugins skip this call.
                Call arithmeticExceptionAvoid()
            End Try
        ElseIf m_UsePluginForTypeA = TypeAPlugin.MYFARE_PID Then
            'MIFARE WITH PID使用機種
            Dim cardPlugin As New bt.Library.UserAuth.CMifarePidCardPlugin()
            ' The MIFARE-with-PID plugin is asked for the card's UID instead of other card data.
            cardPlugin.TypeAMode = "UID"
            Try
                If cardPlugin.ShowDialog(Me) Then
                    'TypeAでカード読み取りできる場合（Mifare外部機器の場合）
                    Dim user As CUserInfo
                    For Each user In m_EditUserList
                        If (user.EnableAuthDevice And 8) = 8 OrElse user.EditFlag = EEditFlag.ADD Then
                            If user.EditFlag = (EEditFlag.ADD) Then
                                user.EditFlag = EEditFlag.ADD
                            Else
                                user.EditFlag = EEditFlag.MODIFY
                            End If
                            user.UserAuthData.EditFlag = EEditFlag.MODIFY
                            user.UserAuthData.MifareEditFlag = EEditFlag.MODIFY
                            user.UserAuthData.AuthDataMifare = cardPlugin.CardID
                            ' Only this branch also sets AuthDataType to 2; the other branches
                            ' leave it as it was.
                            user.UserAuthData.AuthDataType = 2
                        End If
                    Next
                    EnableMifareData = cardPlugin.CardID
                    lblMIFAREStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_MODIFY")
                    txtMIFARECardID.Text = cardPlugin.CardID
                Else
                    MessageBox.Show(bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cardPlugin = Nothing
            End Try

        ElseIf m_UsePluginForTypeA = TypeAPlugin.LEGIC_PID Then
            ' The LEGIC-with-PID plugin also stores its result in the MIFARE fields
            ' (AuthDataMifare, MifareEditFlag and the MIFARE status label).
            Dim cardPlugin As New bt.Library.UserAuth.CLegicPidCardPlugin

            cardPlugin.TypeAMode = "UID"
            Try

                If cardPlugin.ShowDialog(Me) Then
                    'TypeAでカード読み取りできる場合（Mifare外部機器の場合）
                    Dim user As CUserInfo
                    For Each user In m_EditUserList
                        If (user.EnableAuthDevice And 8) = 8 OrElse user.EditFlag = EEditFlag.ADD Then
                            If user.EditFlag = (EEditFlag.ADD) Then
                                user.EditFlag = EEditFlag.ADD
                            Else
                                user.EditFlag = EEditFlag.MODIFY
                            End If
                            user.UserAuthData.EditFlag = EEditFlag.MODIFY
                            user.UserAuthData.MifareEditFlag = EEditFlag.MODIFY
                            user.UserAuthData.AuthDataMifare = cardPlugin.CardID
                        End If
                    Next
                    EnableMifareData = cardPlugin.CardID
                    lblMIFAREStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_MODIFY")
                    txtMIFARECardID.Text = cardPlugin.CardID
                Else
                    MessageBox.Show(bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Message_ReadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cardPlugin = Nothing
            End Try
        End If
        ' Refreshes the IC-card buttons whichever branch ran, including when the read failed or
        ' threw.
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Recomputes which controls are enabled each time the administrator type selection changes.
    ''' </summary>
    Private Sub cmbEmpowermentAdminType_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetControlEnable()
    End Sub

    ''' <summary>
    ''' In reader mode, the read button is enabled only when the IC card plugin reports itself
    ''' installed, and the ID box becomes read-only. In manual mode, the button is disabled and
    ''' focus moves to the now editable box.
    ''' </summary>
    Private Sub rdoFelica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cardPlugin As New bt.Library.UserAuth.CICCardPlugin()

        If rdoFelicaUseReader.Checked Then

            If cardPlugin.IsInstalled() Then
                'カード読み込み
                btnFelicaRead_Acs.Enabled = True
            Else
                btnFelicaRead_Acs.Enabled = False
            End If

            txtFelicaCardID.ReadOnly = True
        Else

            btnFelicaRead_Acs.Enabled = False
            txtFelicaCardID.ReadOnly = False
            txtFelicaCardID.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same as the FeliCa handler, with one difference: if the IC card plugin is missing, the read
    ''' button still stays enabled when any TypeA plugin is configured. This matches the extra
    ''' plugin branches in btnMIFARERead_Acs_Click.
    ''' </summary>
    Private Sub rdoMifare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cardPlugin As New bt.Library.UserAuth.CICCardPlugin()

        If rdoMifareUseReader.Checked Then

            If cardPlugin.IsInstalled() Then
                btnMIFARERead_Acs.Enabled = True
            Else

                If m_UsePluginForTypeA = TypeAPlugin.NONE Then
                    btnMIFARERead_Acs.Enabled = False
                Else
                    btnMIFARERead_Acs.Enabled = True
                End If
            End If

            txtMIFARECardID.ReadOnly = True

        Else

            btnMIFARERead_Acs.Enabled = False
            txtMIFARECardID.ReadOnly = False
            txtMIFARECardID.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enables the read, delete and input buttons from the status text in column 1 of the first
    ''' selected IC-card row. If nothing is selected, all three are disabled.
    ''' </summary>
    Private Sub updateButtonEnable()
        Dim canReadICCard As Boolean = IsICCardReadEnable()
        Dim canEntryICCard As Boolean
        ' Manual entry is blocked only for the "Hid" card type; reading still follows
        ' IsICCardReadEnable.
        If m_SelectedICCardType.Equals("Hid") Then
            canEntryICCard = False
        Else
            canEntryICCard = True
        End If


        If lstICCardSetting.SelectedItems.Count > 0 Then
            ' Matching uses the localized resource strings, so the status column must be filled
            ' from the same resources. A status text that matches no case leaves all three buttons
            ' as they were.
            Select Case lstICCardSetting.SelectedItems(0).SubItems(1).Text
                ' Registered, modified or error ("-") rows have data that can be deleted, so
                ' delete is enabled.
                Case bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_ENTRY"), bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_MODIFY"), "-"
                    '登録状態またはエラーデータの場合

                    btnRead_ICCard_Acs.Enabled = canReadICCard
                    btnDelete_ICCard_Acs.Enabled = True
                    btnInput_ICCard_Acs.Enabled = canEntryICCard

                ' Rows already deleted or never registered have nothing to delete, so only read
                ' and input follow their computed values.
                Case bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE"), bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                    '未登録データまたは削除済みの場合

                    btnRead_ICCard_Acs.Enabled = canReadICCard
                    btnDelete_ICCard_Acs.Enabled = False
                    btnInput_ICCard_Acs.Enabled = canEntryICCard
            End Select
        Else
            btnRead_ICCard_Acs.Enabled = False
            btnDelete_ICCard_Acs.Enabled = False
            btnInput_ICCard_Acs.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the MIFARE ID from every user in both the edit and display lists, either by clearing
    ''' it or by marking it for deletion.
    ''' </summary>
    Private Sub btnMIFAREDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMIFAREDelete_Acs.Click
        '「削除」ボタン
        '該当する全てのユーザの、指定されたカードの認証情報を削除する
        txtMIFARECardID.Text = ""
        Dim editFlag As EEditFlag
        ' The Hashtable is keyed by the name of each original user's MifareEditFlag, so duplicate
        ' flags collapse into one key. The value is the last user's ID for that flag.
        Dim DispCardInfo As New Hashtable
        For Each userInfoentry As CUserInfo In m_OriginalUserList
            DispCardInfo(userInfoentry.UserAuthData.MifareEditFlag.ToString) = userInfoentry.UserAuthData.AuthDataMifare
        Next
        ' Starts from the first original user's overall EditFlag; this indexing needs at least one
        ' original user.
        editFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In DispCardInfo.Keys
            ' Each distinct MIFARE flag name is parsed back into EEditFlag. Any flag that differs
            ' from the starting value turns the result into Multiple. Example: starting flag NONE
            ' with keys {NONE} stays NONE, while keys {NONE, MODIFY} give Multiple.
            If editFlag <> CType(System.Enum.Parse(GetType(EEditFlag), Convert.ToString(key)), EEditFlag) Then
                editFlag = EEditFlag.Multiple
            End If
        Next
        ' A result of NONE means nothing is to be sent, so the MIFARE data is simply emptied and
        ' the user-level EditFlag is left unchanged.
        If editFlag = EEditFlag.NONE Then
            For Each userInfoentry As CUserInfo In m_EditUserList
                userInfoentry.UserAuthData.EditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.MifareEditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.AuthDataMifare = ""
            Next
            For Each userInfoentry As CUserInfo In m_DispUserList
                userInfoentry.UserAuthData.EditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.MifareEditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.AuthDataMifare = ""
            Next
            lblMIFAREStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            ' Any other result marks MIFARE as DELETE with data "0" and forces each user to
            ' MODIFY, so the removal is carried as a change.
            For Each userInfoentry As CUserInfo In m_EditUserList
                userInfoentry.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.MifareEditFlag = EEditFlag.DELETE
                userInfoentry.UserAuthData.AuthDataMifare = "0"
            Next
            For Each userInfoentry As CUserInfo In m_DispUserList
                userInfoentry.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.MifareEditFlag = EEditFlag.DELETE
                userInfoentry.UserAuthData.AuthDataMifare = "0"
            Next
            lblMIFAREStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE")
        End If
        ' m_IsDeletFlag records that a delete action took place in this editor.
        m_IsDeletFlag = True
        updateButtonEnable()

    End Sub

    ''' <summary>
    ''' Same decision as the MIFARE delete, applied to the FeliCa fields. Here only m_EditUserList
    ''' is updated; m_DispUserList is left as it is.
    ''' </summary>
    Private Sub btnFelicaDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFelicaDelete_Acs.Click

        txtFelicaCardID.Text = ""
        Dim editFlag As EEditFlag
        Dim DispCardInfo As New Hashtable
        For Each userInfoentry As CUserInfo In m_OriginalUserList
            DispCardInfo(userInfoentry.UserAuthData.FelicaEditFlag.ToString) = userInfoentry.UserAuthData.AuthDataFelica
        Next
        ' Needs at least one original user, as in the MIFARE delete.
        editFlag = m_OriginalUserList(0).EditFlag
        For Each key As String In DispCardInfo.Keys
            If editFlag <> CType(System.Enum.Parse(GetType(EEditFlag), Convert.ToString(key)), EEditFlag) Then
                editFlag = EEditFlag.Multiple
            End If
        Next
        If editFlag = EEditFlag.NONE Then
            For Each userInfoentry As CUserInfo In m_EditUserList
                userInfoentry.UserAuthData.EditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.FelicaEditFlag = EEditFlag.NONE
                userInfoentry.UserAuthData.AuthDataFelica = ""
            Next
            lblFeliCaStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_ENTRY")
        Else
            For Each userInfoentry As CUserInfo In m_EditUserList
                userInfoentry.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.EditFlag = EEditFlag.MODIFY
                userInfoentry.UserAuthData.FelicaEditFlag = EEditFlag.DELETE
                userInfoentry.UserAuthData.AuthDataFelica = "0"
            Next
            lblFeliCaStatus.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE")
        End If
        m_IsDeletFlag = True
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Marks the first biometric slot as deleted for every edited user. The label is rewritten on
    ''' each pass, so the last user's previous BioEditFlag decides whether it reads no-entry or
    ''' deleted.
    ''' </summary>
    Private Sub btnDeleteBio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBio101.Click
        '該当する全てのユーザの生体認証情報を削除する
        For Each userInfoentry As CUserInfo In m_EditUserList
            If userInfoentry.UserAuthData.BioEditFlag = EEditFlag.NONE Then
                lblBioStatus101.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                ' The delete button is disabled on both paths, so a second click is not possible.
                btnDeleteBio101.Enabled = False
            Else
                lblBioStatus101.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE")
                btnDeleteBio101.Enabled = False
            End If
            ' Unlike the card deletes, the data is always marked DELETE with "0", even for users
            ' that had no biometric entry.
            userInfoentry.UserAuthData.EditFlag = EEditFlag.MODIFY
            userInfoentry.UserAuthData.BioEditFlag = EEditFlag.DELETE
            userInfoentry.UserAuthData.AuthDataBio = "0"
            ' Users pending addition keep ADD; all others become MODIFY.
            If Not userInfoentry.EditFlag = EEditFlag.ADD Then
                userInfoentry.EditFlag = EEditFlag.MODIFY
            End If
        Next
        m_IsDeletFlag = True
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Same as btnDeleteBio_Click, applied to the second biometric slot (BioEditFlag2 /
    ''' AuthDataBio2) and its own label and button.
    ''' </summary>
    Private Sub btnDeleteBio2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBio102.Click
        '該当する全てのユーザの生体認証情報を削除する
        For Each userInfoentry As CUserInfo In m_EditUserList
            If userInfoentry.UserAuthData.BioEditFlag2 = EEditFlag.NONE Then
                lblBioStatus102.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                btnDeleteBio102.Enabled = False
            Else
                lblBioStatus102.Text = bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE")
                btnDeleteBio102.Enabled = False
            End If
            userInfoentry.UserAuthData.EditFlag = EEditFlag.MODIFY
            userInfoentry.UserAuthData.BioEditFlag2 = EEditFlag.DELETE
            userInfoentry.UserAuthData.AuthDataBio2 = "0"
            If Not userInfoentry.EditFlag = EEditFlag.ADD Then
                userInfoentry.EditFlag = EEditFlag.MODIFY
            End If
        Next
        m_IsDeletFlag = True
        updateButtonEnable()
    End Sub

    Private Sub chkEditPassword_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEditPassword_Acs.CheckedChanged

        ' Only a fully checked box makes the password editable; both Indeterminate and Unchecked
        ' keep it disabled.
        Select Case chkEditPassword_Acs.CheckState
            Case System.Windows.Forms.CheckState.Checked
                txtPassword.Enabled = True
            Case System.Windows.Forms.CheckState.Indeterminate
                txtPassword.Enabled = False

            Case System.Windows.Forms.CheckState.Unchecked
                txtPassword.Enabled = False

        End Select

    End Sub

    Private Sub chkEditAddress_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEditAddress_Acs.CheckedChanged
        ' Same rule as the password checkbox, applied to the address box.
        Select Case chkEditAddress_Acs.CheckState
            Case System.Windows.Forms.CheckState.Checked
                txtAddress.Enabled = True
            Case System.Windows.Forms.CheckState.Indeterminate
                txtAddress.Enabled = False
            Case System.Windows.Forms.CheckState.Unchecked
                txtAddress.Enabled = False

        End Select

    End Sub


    '------------------------------------------------------------------------------
    'Function   : 例外回避
    '------------------------------------------------------------------------------
    Private Sub arithmeticExceptionAvoid()

        ' Calls _controlfp with new value &H1F under mask &HFFFFF. In the C runtime's control-word
        ' layout, the low five bits are the floating-point exception masks, so those exceptions
        ' are masked, and the other bits covered by the mask are cleared.
        _controlfp(&H1F, &HFFFFF)

    End Sub

    Private Sub lnkHelp_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkHelp.LinkClicked
        ' Opens the help file set on HelpProvider1, using the navigator and keyword registered for
        ' this form.
        Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpProvider1.GetHelpNavigator(Me), HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
End Namespace
