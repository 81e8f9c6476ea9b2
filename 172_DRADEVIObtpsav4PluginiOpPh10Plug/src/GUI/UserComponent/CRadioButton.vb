' Plug-ins 169, 173, 038, 176 and 171 compile this file too.
Namespace GUI.UserComponent
    ''' <summary>
    ''' A radio button of the plugin's own controls (UCtl*), which set their texts themselves:
    ''' its text and tooltip come from the resources under its path in the window, as
    ''' CFormUtility.SetControlStyle names them (e.g. ...SpeedDial.FSelectMode.grpSendMode.ctlSendMode.rdoFax_Acs).
    ''' </summary>
    Public Class CRadioButton

        Public Shared Sub InitControl(ByVal target As RadioButton, ByVal objToolTip As ToolTip)
            Dim key As String = target.Name
            Dim parent As Control = target.Parent
            Do While parent IsNot Nothing AndAlso Not TypeOf parent Is Form
                key = parent.Name & "." & key
                parent = parent.Parent
            Loop
            If parent IsNot Nothing Then key = parent.GetType().FullName & "." & key
            Dim text As String = Library.CResource.GetResource(key, "", "")
            If Not String.IsNullOrEmpty(text) Then target.Text = text
            Dim tip As String = Library.CResource.GetResource(key & ".ToolTip", "", "")
            If objToolTip IsNot Nothing AndAlso Not String.IsNullOrEmpty(tip) Then objToolTip.SetToolTip(target, tip)
        End Sub

    End Class
End Namespace
