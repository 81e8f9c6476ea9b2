' Shows a dialog that collects a search keyword and passes it to subscribers through the SearchKey
' event, along with the form itself. A search does not close the form, but Cancel does.
Namespace Wizard.common
Public Class FSearchKey

    Public Event SearchKey(ByVal sender As System.Windows.Forms.Form, ByVal Keyword As String)

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If txtSearchKeyword.Text Is Nothing Then
            Exit Sub
        End If
        Dim key As String = txtSearchKeyword.Text
        ' The Trim is only used for the blank check, so " abc " is raised with its spaces kept.
        If "".Equals(key.Trim) Then
            Exit Sub
        End If

        RaiseEvent SearchKey(Me, key)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FSearchKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CUtil.InitFormStyle(Me)
        'Resource setting
        Bulkmaintenance.Resource.CResourceUtility.SetResource(Me, Me.ToolTip1)
    End Sub
End Class
End Namespace
