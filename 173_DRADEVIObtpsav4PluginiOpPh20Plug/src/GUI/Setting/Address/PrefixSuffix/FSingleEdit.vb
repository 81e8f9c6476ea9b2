' Plug-ins 172, 174, 176, 035, 001, 169, 170, 037 and 038 compile this file too, with IOPPH10PLUGIN, IT5PH33PLUGIN, IT5PH42PLUGIN, DENEBRENNEVOPH10PLUGIN, AMRPH10PLUGIN, GSMIOPPH10PLUGIN, PELMEDOR, MITALIOPLUGIN or GARTALIA defined: their names and device data are V4.0's, V6.7's, V6.1.3's, V7.1's, V4.1's, V3.4.5's, V6.2's, V4.0.1's and V4.2's (MfpData).
#If IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Setting.Address.PrefixSuffix
    ''' <summary>
    ''' The editor of one prefix/suffix pair of the scan settings: OK writes both texts into the row
    ''' EditIndex of EditScan's prefix and suffix lists.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblPrefix_Acs As New Label With {.Name = "lblPrefix_Acs", .Text = "Prefix:", .Left = 12, .Top = 16, .Width = 80}
        Friend txtPrefix As New TextBox With {.Name = "txtPrefix", .Left = 100, .Top = 12, .Width = 260}
        Friend lblSuffix_Acs As New Label With {.Name = "lblSuffix_Acs", .Text = "Suffix:", .Left = 12, .Top = 48, .Width = 80}
        Friend txtSuffix As New TextBox With {.Name = "txtSuffix", .Left = 100, .Top = 44, .Width = 260}
        ''' <summary>
        ''' btnOK is declared WithEvents so that btnOK_Click handles it. It has no DialogResult of
        ''' its own, so the dialog closes only after the handler has written both texts and set
        ''' DialogResult.OK.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 176, .Top = 84, .Width = 88}
        ''' <summary>
        ''' Cancel closes the dialog through its DialogResult without running any code, so EditScan
        ''' keeps whatever it held before the edit.
        ''' </summary>
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 272, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' EditIndex is the row read and written in both PrefixSettingList and SuffixSettingList.
        ''' It must be a valid row of both lists before the form loads.
        ''' </summary>
        Public Property EditIndex() As Integer
        ''' <summary>
        ''' EditScan must be assigned between New and ShowDialog, because OnLoad reads it and OK
        ''' writes into the very object assigned here.
        ''' </summary>
        Public Property EditScan() As MfpData.Device.AdminSetting.Permanent.CScan
        Public Property OriginalScan() As MfpData.Device.AdminSetting.Permanent.CScan

        ''' <summary>
        ''' The dialog is built entirely in code. AcceptButton and CancelButton tie Enter to OK and
        ''' Esc to Cancel, and the style is applied last, once every control is on the form.
        ''' </summary>
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            Me.Name = "FSingleEdit"
            Me.Text = "Prefix/Suffix"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(372, 120)
            Me.Controls.AddRange(New Control() {lblPrefix_Acs, txtPrefix, lblSuffix_Acs, txtSuffix, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>
        ''' MyBase.OnLoad runs first, and the texts are filled afterwards from the properties the
        ''' caller set after construction.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' Both boxes come from the same index, so an EditIndex of 2 shows the third prefix and
            ' the third suffix.
            txtPrefix.Text = EditScan.PrefixSettingList(EditIndex).Prefix
            txtSuffix.Text = EditScan.SuffixSettingList(EditIndex).Suffix
        End Sub

        ''' <summary>
        ''' Both rows are changed in place on the caller's CScan, so the caller sees the new texts
        ''' as soon as the dialog returns OK.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            EditScan.PrefixSettingList(EditIndex).Prefix = txtPrefix.Text
            EditScan.SuffixSettingList(EditIndex).Suffix = txtSuffix.Text
            ' Setting DialogResult closes the modal dialog, and ShowDialog returns OK to the
            ' caller.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
