Namespace GUI.UserComponent
    ''' <summary>
    ''' Shows a title text that may carry the red SPAN of a required item (CTitle.DispNecessary) in a
    ''' label: the text without the tags, in red while the SPAN is there.
    ''' </summary>
    Public Class CHTML

        Public Shared Sub DispMultiLine(ByVal strHtml As String, ByVal objControl As Label)
            objControl.ForeColor = If(strHtml.Contains("<SPAN STYLE=""color:red"">"), Color.Red, SystemColors.ControlText)
            objControl.Text = CTitle.GetItemName(strHtml)
        End Sub

    End Class
End Namespace
