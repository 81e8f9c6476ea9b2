' Plug-in 008 (CtrSPh10MR2, the same V5.1.5s data) compiles this file too.
Namespace GUI.MdiChild
    ''' <summary>
    ''' 機能ツリーで選んだ機能のデータ(アドレス帳、ユーザー、部門)の一覧画面。
    ''' </summary>
    Public Class FDataList
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Fills the maximized child window. Details view with full-row selection shows one record
        ''' per row.
        ''' </summary>
        Friend lstData As New ListView With {.Name = "lstData", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

        Public Sub New(ByVal title As String, ByVal columns As String(), ByVal rows As IEnumerable(Of String()))
            Me.Name = "FDataList"
            Me.Text = title
            Me.WindowState = FormWindowState.Maximized
            ' Every column is given a fixed width of 300.
            For Each column As String In columns
                lstData.Columns.Add(column, 300)
            Next
            For Each row As String() In rows
                ' The first string of a row becomes the item text and the rest become its
                ' subitems.
                lstData.Items.Add(New ListViewItem(row))
            Next
            Me.Controls.Add(lstData)
        End Sub

    End Class
End Namespace
