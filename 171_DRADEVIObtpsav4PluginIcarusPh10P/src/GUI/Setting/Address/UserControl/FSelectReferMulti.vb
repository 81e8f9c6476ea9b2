' Plug-ins 176 and 038 compile this file too, with IT5PH42PLUGIN or GARTALIA defined: their names and device data are V6.1.3's and V4.2's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#ElseIf IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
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
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' The reference permission of several selected entries at once: by level or by group, and
    ''' the level or group number. It opens with the value the entries share ("" when they differ).
    ''' </summary>
    Public Class FSelectReferMulti
        Inherits Form

        ''' <summary>
        ''' Resource key prefix: the title uses it alone, and each control's text key appends "."
        ''' and a control path to it, for example RES &amp; ".rdoLevel_Acs".
        ''' </summary>
        Private Const RES As String = "GUI.Setting.Address.UserControl.FSelectReferMulti"
        Friend ToolTip1 As New ToolTip
        Friend rdoLevel_Acs As New RadioButton With {.Name = "rdoLevel_Acs", .Left = 12, .Top = 14, .Width = 120}
        Friend rdoGroup_Acs As New RadioButton With {.Name = "rdoGroup_Acs", .Left = 12, .Top = 44, .Width = 120}
        Friend txtValue As New TextBox With {.Name = "txtValue", .Left = 140, .Top = 28, .Width = 80}
        ''' <summary>
        ''' WithEvents lets btnOK_Click attach through Handles. Unlike Cancel, this button has no
        ''' DialogResult, so the form stays open until that handler sets one.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 80, .Width = 88}
        ''' <summary>
        ''' Cancel closes the dialog through its own DialogResult, with no handler.
        ''' </summary>
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 80, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>The dialog serves the group list (True) or the program keys.</summary>
        Public Property IsGroupEdit() As Boolean

        Public Sub New(ByVal _DeviceInfo As MfpData.CDevice, ByVal _ReferTarget As String, ByVal _ReferValue As String, ByVal _ParameterInfo As CParameterInfo)
            Me.Name = "FSelectReferMulti"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 116)
            Me.Controls.AddRange(New Control() {rdoLevel_Acs, rdoGroup_Acs, txtValue, btnOK, btnCancel})
            ' Enter clicks OK, so it goes through the same blank-value check. Escape clicks
            ' Cancel.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Text = CResource.GetResource(RES, "", "")
            rdoLevel_Acs.Text = CResource.GetResource(RES & ".rdoLevel_Acs", "", "")
            rdoGroup_Acs.Text = CResource.GetResource(RES & ".rdoGroup_Acs", "", "")
            btnOK.Text = CResource.GetResource(RES & ".pnlButtons_No.btnOK", "", "")
            ' Only a target equal to "Group" selects group. Any other value, such as a mixed
            ' selection, falls to level on the next line, so exactly one button starts checked.
            rdoGroup_Acs.Checked = (_ReferTarget = "Group")
            rdoLevel_Acs.Checked = Not rdoGroup_Acs.Checked
            ' Both ReferPossibleLevel and ReferGroupNo read this one box back.
            txtValue.Text = _ReferValue
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>"Level" or "Group".</summary>
        Public ReadOnly Property UseReferLicence() As String
            Get
                ' Reads the radio state, not the constructor argument, so a change the user made
                ' is what gets returned.
                Return If(rdoGroup_Acs.Checked, "Group", "Level")
            End Get
        End Property

        ''' <summary>
        ''' Returns the same text as ReferGroupNo. The caller picks which one applies from
        ''' UseReferLicence. The text comes back as typed, without trimming.
        ''' </summary>
        Public ReadOnly Property ReferPossibleLevel() As String
            Get
                Return txtValue.Text
            End Get
        End Property

        ''' <summary>
        ''' Meaningful when UseReferLicence returns "Group". Otherwise the same string stands for a
        ''' level.
        ''' </summary>
        Public ReadOnly Property ReferGroupNo() As String
            Get
                Return txtValue.Text
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' A blank or whitespace-only value leaves the dialog open with no message. Any other
            ' value closes it with OK, after which the properties above can be read.
            If txtValue.Text.Trim() = "" Then Return
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
