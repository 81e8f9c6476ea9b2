' Shows message boxes under one shared caption held in Title, which callers set before calling
' Question or Warning.
Imports System.Windows.Forms

Namespace Utility
Friend Class MessageUtl
    Private Shared myTitle As String

    Friend Shared Property Title() As String
        Get
            Return myTitle
        End Get
        Set(ByVal Value As String)
            myTitle = Value
        End Set
    End Property

    Friend Shared Function Question(ByVal objParentForm As Form, _
                                   ByVal strMessage As String) As DialogResult
        ' The Yes/No box is owned by the form's Owner, not by the form itself, and the caller
        ' reads the answer from the returned DialogResult.
        Return MessageBox.Show(objParentForm.Owner, _
                               strMessage, _
                               myTitle, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question)
    End Function

    Friend Shared Sub Warning(ByVal objParentForm As Form, _
                            ByVal strMessage As String)
        ' The warning box is owned by the form itself and offers only OK.
        MessageBox.Show(objParentForm, _
                        strMessage, _
                        myTitle, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
    End Sub

End Class
End Namespace
