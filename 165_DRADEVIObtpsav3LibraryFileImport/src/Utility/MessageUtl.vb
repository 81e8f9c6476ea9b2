' Shows message boxes that all use one shared caption, Title, which is set once and read by both
' dialog helpers.
#Region "Imports"

Imports System.Windows.Forms

#End Region

Namespace Utility

Friend Class MessageUtl

#Region "private field"

  Private Shared myTitle As String

#End Region

#Region "property"

  Friend Shared Property Title() As String
    Get
      Return myTitle
    End Get
    Set(ByVal Value As String)
      myTitle = Value
    End Set
  End Property

#End Region

#Region "Method"

  ''' <summary>
  ''' The Yes/No dialog is owned by the given form's Owner, not by the form itself, and its
  ''' DialogResult is returned.
  ''' </summary>
  Friend Shared Function Question(ByVal objParentForm As Form, ByVal strMessage As String) As System.Windows.Forms.DialogResult

    Return _
      MessageBox.Show(objParentForm.Owner, strMessage, myTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

  End Function

  Friend Shared Sub Warning(ByVal objParentForm As Form, ByVal strMessage As String)

    ' The warning has only an OK button and is owned by the given form.
    MessageBox.Show(objParentForm, strMessage, myTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

  End Sub

#End Region

End Class

End Namespace
