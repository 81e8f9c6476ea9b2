' A find dialog for a ListView supplied by the caller. It looks for the typed word, ignoring case,
' in two column indexes fixed at construction. Each Find click starts at the row after the first
' selected row, or at the top when nothing is selected, and wraps around the list. It selects the
' first matching row and scrolls to it, or shows a not-found message. Because Find sets no
' DialogResult, the dialog stays open for repeated searches.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Common
    ''' <summary>
    ''' The search of a list: the word is looked for in the two given columns of the rows after the
    ''' selected one (from the top once the end is reached), and the row found is selected.
    ''' </summary>
    Public Class FFindKeyWord
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblQueryString As New Label With {.Name = "lblQueryString", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtKeyword As New TextBox With {.Name = "txtKeyword", .Left = 120, .Top = 12, .Width = 220}
        Friend WithEvents btnFind_Acs As New Button With {.Name = "btnFind_Acs", .Left = 160, .Top = 48, .Width = 88}
        Friend btnClose_Acs As New Button With {.Name = "btnClose_Acs", .Left = 256, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myMessageBox As CMessageBox
        Private myListView As ListView
        ''' <summary>
        ''' Column indexes outside a row's SubItems are skipped for that row, not treated as errors.
        ''' </summary>
        Private myColumns() As Integer

        Public Sub New(ByVal strMessageBoxTitle As String, ByVal strHelpFolderPath As String, ByVal objListView As ListView, ByVal intColumn1 As Integer, ByVal intColumn2 As Integer, ByVal strHelpKey As String)
            myMessageBox = New CMessageBox(strMessageBoxTitle)
            myListView = objListView
            myColumns = New Integer() {intColumn1, intColumn2}
            Me.Name = "FFindKeyWord"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(360, 88)
            Me.Controls.AddRange(New Control() {lblQueryString, txtKeyword, btnFind_Acs, btnClose_Acs})
            Me.AcceptButton = btnFind_Acs
            Me.CancelButton = btnClose_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property FindWord() As String
            Get
                Return txtKeyword.Text
            End Get
            Set(ByVal value As String)
                txtKeyword.Text = value
            End Set
        End Property

        Private Sub btnFind_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind_Acs.Click
            Dim intCount As Integer = myListView.Items.Count
            Dim intStart As Integer = 0
            If myListView.SelectedIndices.Count > 0 Then intStart = myListView.SelectedIndices(0) + 1
            For i As Integer = 0 To intCount - 1
                ' With 5 rows and row 3 selected, intStart is 4, so i = 0..4 visits rows 4, 0, 1,
                ' 2, 3 and the selected row is checked last. With no rows the loop never runs, so
                ' Mod never divides by zero.
                Dim objItem As ListViewItem = myListView.Items((intStart + i) Mod intCount)
                For Each intColumn As Integer In myColumns
                    ' An empty FindWord gives IndexOf 0, so it matches the next row that has one
                    ' of the columns.
                    If intColumn >= 0 AndAlso intColumn < objItem.SubItems.Count AndAlso objItem.SubItems(intColumn).Text.IndexOf(FindWord, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                        ' Clearing first leaves exactly one selection, so the next click starts
                        ' after the row just found.
                        myListView.SelectedItems.Clear()
                        objItem.Selected = True
                        objItem.EnsureVisible()
                        Return
                    End If
                Next
            Next
            ' Reached only after every row and column was checked, which includes an empty list.
            myMessageBox.ShowErrorMsg("Message_NotFound", "")
        End Sub

    End Class
End Namespace
