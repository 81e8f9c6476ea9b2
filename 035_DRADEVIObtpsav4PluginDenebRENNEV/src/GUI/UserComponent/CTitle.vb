Namespace GUI.UserComponent
    ''' <summary>
    ''' The texts of the setting windows' item titles.
    ''' </summary>
    Public Class CTitle

        ''' <summary>
        ''' The item's name without the red mark a required item's title carries.
        ''' </summary>
        Public Shared Function GetItemName(ByVal strTitle As String) As String
            Return strTitle.Replace("<SPAN STYLE=""color:red"">", "").Replace("</SPAN>", "")
        End Function

    End Class
End Namespace
