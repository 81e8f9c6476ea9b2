' Lays out a page as one column of rows: AddField puts a title label and a PsaInputText on a row,
' AddCheck puts a check box on a row, and myTop holds where the next row starts. Derived pages
' call these from their field initializers, so the order of their field declarations is the order
' on screen. Their InitControl then hands each input and its definition to InitField, which finds
' the input's title through the Tag that AddField set. The compilation symbol picks which plugin's
' namespaces supply PsaInputText and CDefineItem.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' The base of the program key's destination pages (fax, SIP fax, IP address fax, SMB, FTP,
    ''' WebDAV): one titled input or check box per item, one under another.
    ''' </summary>
    Public Class UCtlAddressFields
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Top in pixels of the next free row. Only AddField and AddCheck change it, and they only
        ''' add to it, so rows are placed strictly downward in call order.
        ''' </summary>
        Private myTop As Integer = 8

        Protected Function AddField(ByVal strName As String, ByVal strTitle As String, Optional ByVal blnPassword As Boolean = False) As PsaInputText
            ' The label is placed 3 pixels lower than its input on the same row, at the fixed left
            ' edge of 8. The input's left edge of 164 leaves room for the label's width of 150.
            Dim lblTitle As New Label With {.Name = "lbl" & strName & "_Acs", .Text = strTitle, .Left = 8, .Top = myTop + 3, .Width = 150}
            ' Tag keeps the title label, so InitField can hand it on later without looking it up
            ' by name.
            Dim txtField As New PsaInputText With {.Name = "txt" & strName, .Left = 164, .Top = myTop, .Width = 300, .Tag = lblTitle}
            ' Only the display is masked with '*'. Text still holds the value as typed.
            If blnPassword Then txtField.PasswordChar = "*"c
            Me.Controls.Add(lblTitle)
            Me.Controls.Add(txtField)
            ' Text rows are 28 pixels apart. From the starting top of 8, the first label sits at
            ' 11 and the next row starts at 36.
            myTop += 28
            Return txtField
        End Function

        ''' <summary>
        ''' A check box has no separate title label: its own Text is the title, and it lines up with
        ''' the inputs at left 164.
        ''' </summary>
        Protected Function AddCheck(ByVal strName As String, ByVal strTitle As String) As CheckBox
            Dim chkField As New CheckBox With {.Name = "chk" & strName, .Text = strTitle, .Left = 164, .Top = myTop, .Width = 300}
            Me.Controls.Add(chkField)
            ' Check-box rows take 26 pixels, two fewer than text rows.
            myTop += 26
            Return chkField
        End Function

        ''' <summary>Ties an input to its item's definition and its title.</summary>
        Protected Shared Sub InitField(ByVal txtField As PsaInputText, ByVal objDefine As CDefineItem, ByVal enmType As PsaInputText.ControlType, _
                                       ByVal objLabelNecessary As Label, ByVal objToolTip As ToolTip)
            ' Takes the title label back out of the input's Tag, so the input is expected to come
            ' from AddField, whose Tag holds a Label.
            txtField.InitControl(objDefine, enmType, CType(txtField.Tag, Label), objLabelNecessary, objToolTip)
        End Sub

    End Class
End Namespace
