' Search dialog for a list page. The constructor keeps the ListView and two column indexes. Each
' Find click walks the rows once, starting after the focused row and wrapping to the top. It
' selects the first row whose text in either column contains the word, ignoring case in the
' current culture. The dialog stays open between finds, so repeated clicks step from match to
' match, and a not-found message appears when nothing matches. The #If block picks the Library
' namespace that supplies CMessageBox and CFormUtility from the build's compile constants.
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#ElseIf IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#End If

Namespace GUI.Common
    ''' <summary>
    ''' The search of a list page: Find selects the next row after the focused one whose text in
    ''' either search column (-1 = not shown) contains the word, from the top again at the end.
    ''' </summary>
    Public Class FFindKeyWord
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblQueryString As New Label With {.Name = "lblQueryString", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtFindWord As New TextBox With {.Name = "txtFindWord", .Left = 120, .Top = 12, .Width = 240}
        Friend WithEvents btnFind_Acs As New Button With {.Name = "btnFind_Acs", .Left = 180, .Top = 48, .Width = 88}
        Friend btnClose_Acs As New Button With {.Name = "btnClose_Acs", .Left = 276, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private ReadOnly myList As ListView
        Private ReadOnly myColumns As Integer()
        Private ReadOnly myMessageBox As CMessageBox

        Public Sub New(ByVal _MessageBoxTitle As String, ByVal _HelpFolderPath As String, ByVal _List As ListView, _
                       ByVal _FindColumn1 As Integer, ByVal _FindColumn2 As Integer, ByVal _HelpTopic As String)
            myList = _List
            ' Either index may be -1 or lie past a row's subitems; the search skips such a column
            ' rather than failing on it.
            myColumns = New Integer() {_FindColumn1, _FindColumn2}
            myMessageBox = New CMessageBox(_MessageBoxTitle)
            Me.Name = "FFindKeyWord"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 88)
            Me.Controls.AddRange(New Control() {lblQueryString, txtFindWord, btnFind_Acs, btnClose_Acs})
            Me.AcceptButton = btnFind_Acs
            Me.CancelButton = btnClose_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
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
            Dim count As Integer = myList.Items.Count
            ' An empty list or an empty word returns at once, with no message.
            If count = 0 OrElse txtFindWord.Text = "" Then Return
            ' With no focused row the start is -1, so the first row checked is row 0.
            Dim start As Integer = If(myList.FocusedItem Is Nothing, -1, myList.FocusedItem.Index)
            For i As Integer = 1 To count
                ' Each row is visited exactly once and the focused row comes last: with 5 rows and
                ' row 3 focused, the order is 4, 0, 1, 2, 3.
                Dim item As ListViewItem = myList.Items((start + i) Mod count)
                For Each column As Integer In myColumns
                    If column >= 0 AndAlso column < item.SubItems.Count AndAlso item.SubItems(column).Text.IndexOf(txtFindWord.Text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                        ' Focusing the match makes the next Find start from the row after it.
                        myList.SelectedItems.Clear()
                        item.Selected = True
                        item.Focused = True
                        item.EnsureVisible()
                        Return
                    End If
                Next
            Next
            myMessageBox.ShowErrorMsg("Error_NotFoundData", "")
        End Sub

    End Class
End Namespace
