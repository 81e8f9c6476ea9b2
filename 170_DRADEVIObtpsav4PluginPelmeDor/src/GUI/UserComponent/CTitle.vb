Namespace GUI.UserComponent
    ''' <summary>
    ''' The title bar of a setting page: its name, the title of its setting list and the heading of
    ''' its detail area, in bold.
    ''' </summary>
    Public Class CTitle

        Public Shared Sub InitPanel(ByVal lblName As Label, ByVal lblTitle As Label, ByVal lblDetail As Label)
            For Each lbl As Label In New Label() {lblName, lblTitle, lblDetail}
                lbl.Font = New Font(lbl.Font, FontStyle.Bold)
            Next
        End Sub

    End Class
End Namespace
