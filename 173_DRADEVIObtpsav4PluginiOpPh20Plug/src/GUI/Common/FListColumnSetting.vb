' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl.CListView
#End If

Namespace GUI.Common
    ''' <summary>
    ''' Chooses which columns of a list are shown. OK returns the columns with their new
    ''' visibility in ListColumnCollection.
    ''' </summary>
    Public Class FListColumnSetting
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend Label1 As New Label With {.Name = "Label1", .Left = 12, .Top = 8, .AutoSize = True}
        ''' <summary>
        ''' CheckOnClick lets one click toggle a column; each item's check state is the visibility
        ''' that btnOK_Click copies back, matched by index.
        ''' </summary>
        Friend lstColumn As New CheckedListBox With {.Name = "lstColumn", .Left = 12, .Top = 28, .Width = 256, .Height = 200, .CheckOnClick = True}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 84, .Top = 238, .Width = 88}
        ''' <summary>
        ''' Cancel closes the dialog through its DialogResult without running btnOK_Click, so
        ''' myColumns keeps the visibility it had when the dialog opened.
        ''' </summary>
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 180, .Top = 238, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myColumns As CListColumnCollection

        Public Sub New(ByVal _ListColumnCollection As CListColumnCollection, ByVal _HelpFolderPath As String)
            ' All edits go to the collection Copy returned, which is the one ListColumnCollection
            ' hands back after OK.
            myColumns = _ListColumnCollection.Copy()
            Me.Name = "FListColumnSetting"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(280, 276)
            Me.Controls.AddRange(New Control() {Label1, lstColumn, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
            For Each objColumn As CListColumn In myColumns
                ' Items are added in collection order, so list index i is column i; btnOK_Click
                ' relies on that match.
                lstColumn.Items.Add(objColumn.HeaderTitle, objColumn.ColumnVisible)
            Next
        End Sub

        Public ReadOnly Property ListColumnCollection() As CListColumnCollection
            Get
                Return myColumns
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            For i As Integer = 0 To myColumns.Count - 1
                myColumns(i).ColumnVisible = lstColumn.GetItemChecked(i)
            Next
            ' On a modal dialog, setting DialogResult closes the form, and this happens only after
            ' every column's visibility has been copied.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
