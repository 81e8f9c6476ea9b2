' Edits a box destination, given either by box number or by box name. Two radio buttons choose
' between them, and they stand where the base class puts the untitled rows' labels. Both inputs
' stay on the page, and the radio choice decides which value is stored. ObjectToGUI picks the
' choice from which value is filled. GUIToObject stores the chosen value and clears the other, so
' a saved mode holds at most one of them. The compilation symbol picks the plugin and device-data
' namespaces.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' A program key's box destination: a box given by its number (rdoSelectList_Acs, which makes
    ''' the number necessary) or by its name.
    ''' </summary>
    Public Class UCtlSelectBox
        Inherits UCtlAddressFields

        ''' <summary>
        ''' Same top (8) and width (150) as the box-number row's title label, so it covers that
        ''' empty label. It is checked by default.
        ''' </summary>
        Friend rdoSelectList_Acs As New RadioButton With {.Name = "rdoSelectList_Acs", .Text = "Box number", .Left = 8, .Top = 8, .Width = 150, .Checked = True}
        ''' <summary>
        ''' Top 36, the box-name row, covering that row's empty title label in the same way.
        ''' </summary>
        Friend rdoBoxName_Acs As New RadioButton With {.Name = "rdoBoxName_Acs", .Text = "Box name", .Left = 8, .Top = 36, .Width = 150}
        ''' <summary>
        ''' Empty titles, because the radio buttons act as the titles. AddField still puts the two
        ''' rows at 8 and 36, matching the buttons.
        ''' </summary>
        Friend txtBoxID As PsaInputText = AddField("BoxID", "")
        Friend txtBoxName As PsaInputText = AddField("BoxName", "")

        Public Sub New()
            ' By this point the field initializers, AddField's calls included, have already added
            ' the empty labels. A control added later starts behind the earlier ones in the
            ' z-order.
            Me.Controls.AddRange(New Control() {rdoSelectList_Acs, rdoBoxName_Acs})
            ' The radio buttons stand where the fields' (empty) titles are: in front of them.
            rdoSelectList_Acs.BringToFront()
            rdoBoxName_Acs.BringToFront()
        End Sub

        Public Sub InitControl(ByVal objDefine As DefAbbr.CBoxMode, ByRef objToolTip As ToolTip, ByVal enmType As FSelectList.DataType, _
                               ByVal objSecurity As MfpData.Device.AdminSetting.Permanent.CSecurity, _
                               Optional ByVal blnSmbFileSharing As Boolean = False, Optional ByVal blnBoxCountBelowLimit As Boolean = True)
            ' Only the box-number input is tied to a definition, and it gets Nothing for the
            ' necessary-mark label.
            InitField(txtBoxID, objDefine.BoxID, PsaInputText.ControlType.Char, Nothing, objToolTip)
        End Sub

        Public Sub ObjectToGUI(ByVal objBoxMode As CBoxMode)
            txtBoxID.Text = objBoxMode.BoxID
            txtBoxName.Text = objBoxMode.Name
            ' Number mode is chosen unless only a name is given. For example, BoxID "5" with Name
            ' "Scan" gives number mode, "" with "" gives number mode, and "" with "Scan" gives
            ' name mode.
            rdoSelectList_Acs.Checked = (objBoxMode.BoxID <> "" OrElse objBoxMode.Name = "")
            ' Set explicitly as well, so the two buttons always end in opposite states.
            rdoBoxName_Acs.Checked = Not rdoSelectList_Acs.Checked
        End Sub

        Public Sub GUIToObject(ByRef objBoxMode As CBoxMode)
            ' Clearing the unused value makes a reload pick the same mode. In name mode with "7"
            ' typed in the number input, the saved BoxID is "" and Name keeps the typed name.
            objBoxMode.BoxID = If(rdoSelectList_Acs.Checked, txtBoxID.Text, "")
            objBoxMode.Name = If(rdoSelectList_Acs.Checked, "", txtBoxName.Text)
        End Sub

    End Class
End Namespace
