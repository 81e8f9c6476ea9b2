' The build symbol picks the plug-in library and the device-data version behind MfpData, with
' GartaLia and DataObjectV42 when none is defined. The constructor copies the given setting and
' shows its kind and its value. OK writes the chosen kind and the trimmed value back into that
' copy, and the caller reads the copy from ReferData.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' Who may refer to one entry: a level or a group, with its number. OK gives the result in
    ''' ReferData, a copy of the setting handed in.
    ''' </summary>
    Public Class FSelectRefer
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend rdoLevel_Acs As New RadioButton With {.Name = "rdoLevel_Acs", .Text = "Level", .Left = 12, .Top = 14, .Width = 120}
        Friend rdoGroup_Acs As New RadioButton With {.Name = "rdoGroup_Acs", .Text = "Group", .Left = 12, .Top = 44, .Width = 120}
        Friend txtValue As New TextBox With {.Name = "txtValue", .Left = 140, .Top = 28, .Width = 80}
        ''' <summary>
        ''' OK carries no DialogResult, so the dialog closes only when the handler sets it.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 180, .Top = 80, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 276, .Top = 80, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Property ReferData() As MfpData.Device.Address.Parameter.CReferLicence

        Public Sub New(ByVal objDeviceInfo As MfpData.CDevice, ByVal objReferLicence As MfpData.Device.Address.Parameter.CReferLicence, _
                       ByVal objParameterInfo As CParameterInfo, ByVal strHelpKey As String)
            ' A copy, so Cancel leaves the caller's object untouched.
            ReferData = objReferLicence.Copy()
            Me.Name = "FSelectRefer"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 116)
            Me.Controls.AddRange(New Control() {rdoLevel_Acs, rdoGroup_Acs, txtValue, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            ' Only the exact text "Group" selects the group; any other value, empty included,
            ' shows the level.
            rdoGroup_Acs.Checked = (ReferData.UseReferLicence = "Group")
            ' Set explicitly so that exactly one choice starts checked.
            rdoLevel_Acs.Checked = Not rdoGroup_Acs.Checked
            ' The box shows the value of the chosen kind; switching the choice later does not
            ' refill it, so the text goes to whichever kind is checked at OK.
            txtValue.Text = If(rdoGroup_Acs.Checked, ReferData.ReferGroupNo, ReferData.ReferPossibleLevel)
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' A blank or all-space value keeps the dialog open without a message.
            If txtValue.Text.Trim() = "" Then Return
            ' Only the field of the chosen kind is written. With level "3" and group "5" stored,
            ' choosing Group and typing " 7 " gives UseReferLicence "Group" and ReferGroupNo "7",
            ' and the level stays "3".
            ReferData.UseReferLicence = If(rdoGroup_Acs.Checked, "Group", "Level")
            If rdoGroup_Acs.Checked Then
                ReferData.ReferGroupNo = txtValue.Text.Trim()
            Else
                ReferData.ReferPossibleLevel = txtValue.Text.Trim()
            End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
