' A modal search box for a ListView. The caller passes the list, two column indices and a starting
' keyword, and the form keeps them. Each press of Find, or Enter, since Find is the accept button,
' scans the rows once: it starts after the first selected row and wraps round the end. It selects
' the first row whose text in either column contains the keyword, ignoring case, and scrolls that
' row into view. When no row matches, an information message appears and the selection is left as
' it was. FindWord lets the caller read or set the keyword around the dialog.
Namespace GUI.Common
    ''' <summary>
    ''' The search of a list: the next row, after the selected one, whose text in either of two
    ''' columns holds the keyword is selected.
    ''' </summary>
    Public Class FFindKeyWord
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblFindWord As New Label With {.Name = "lblFindWord", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtFindWord As New TextBox With {.Name = "txtFindWord", .Left = 120, .Top = 12, .Width = 220}
        Friend WithEvents btnFind_Acs As New Button With {.Name = "btnFind_Acs", .Left = 160, .Top = 48, .Width = 88}
        Friend btnClose_Acs As New Button With {.Name = "btnClose_Acs", .Left = 256, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myMessageBoxTitle As String
        Private myList As ListView
        ''' <summary>
        ''' The two column indices are searched in the order given. An index below zero or past a
        ''' row's subitems is skipped for that row instead of throwing.
        ''' </summary>
        Private myColumns() As Integer

        Public Sub New(ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _List As ListView, _
                       ByVal _Column1 As Integer, ByVal _Column2 As Integer, ByVal _FindWord As String)
            myMessageBoxTitle = _MessageBoxTitle
            myList = _List
            myColumns = New Integer() {_Column1, _Column2}
            Me.Name = "FFindKeyWord"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(360, 88)
            Me.Controls.AddRange(New Control() {lblFindWord, txtFindWord, btnFind_Acs, btnClose_Acs})
            Me.AcceptButton = btnFind_Acs
            Me.CancelButton = btnClose_Acs
            ' The caller's keyword is shown at start, so a search can be repeated without retyping
            ' it.
            txtFindWord.Text = _FindWord
            Library.CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property FindWord() As String
            Get
                Return txtFindWord.Text
            End Get
            Set(ByVal value As String)
                txtFindWord.Text = value
            End Set
        End Property

        Private Sub btnFind_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind_Acs.Click
            ' An empty keyword or an empty list does nothing: there is no message and no change of
            ' selection. The Mod below also needs a row count above zero.
            If txtFindWord.Text = "" OrElse myList.Items.Count = 0 Then Return
            ' With nothing selected the start is -1, so the scan begins at row 0.
            Dim intStart As Integer = If(myList.SelectedIndices.Count = 0, -1, myList.SelectedIndices(0))
            ' Each row is visited once, beginning after the start and wrapping. With 5 rows and
            ' row 3 selected, the rows read are 4, 0, 1, 2 and finally 3 itself, so the selected
            ' row is checked last.
            For intCount As Integer = 1 To myList.Items.Count
                Dim objItem As ListViewItem = myList.Items((intStart + intCount) Mod myList.Items.Count)
                For Each intColumn As Integer In myColumns
                    If intColumn >= 0 AndAlso intColumn < objItem.SubItems.Count AndAlso _
                       objItem.SubItems(intColumn).Text.IndexOf(txtFindWord.Text, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        ' The old selection is cleared so only the found row stays selected.
                        ' Because the found row is now SelectedIndices(0), the next Find goes on
                        ' from it.
                        myList.SelectedItems.Clear()
                        objItem.Selected = True
                        objItem.Focused = True
                        objItem.EnsureVisible()
                        Return
                    End If
                Next
            Next
            MessageBox.Show(Me, Library.CResource.GetResource("FFindKeyWord_NotFound", "", ""), myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

    End Class
End Namespace
