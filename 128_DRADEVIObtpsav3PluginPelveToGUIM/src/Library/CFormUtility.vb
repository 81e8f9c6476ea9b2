Namespace Global.DRADEVIO.bt.psa.v3.Plugin.PelveTo.Library
    ''' <summary>
    ''' Sets a window's texts and tool tips from the plugin's strings, under the window's type
    ''' name and each control's name path (e.g. ...AuthRestoreStartPanel.grpCounter.rdoZero).
    ''' </summary>
    Public Class CFormUtility

        Public Shared Sub SetControlStyle(ByVal target As Control, ByVal objToolTip As ToolTip)
            SetText(target, target.GetType().FullName, objToolTip)
        End Sub

        Private Shared Sub SetText(ByVal ctrl As Control, ByVal key As String, ByVal objToolTip As ToolTip)
            Dim text As String = CResource.GetResource(key, "", "")
            If Not String.IsNullOrEmpty(text) Then ctrl.Text = text
            Dim tip As String = CResource.GetResource(key & ".ToolTip", "", "")
            If Not String.IsNullOrEmpty(tip) AndAlso objToolTip IsNot Nothing Then objToolTip.SetToolTip(ctrl, tip)
            For Each child As Control In ctrl.Controls
                SetText(child, key & "." & child.Name, objToolTip)
            Next
        End Sub

    End Class
End Namespace
