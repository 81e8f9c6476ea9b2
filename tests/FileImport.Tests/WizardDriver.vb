Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the wizard's screens the way a person would: a timer on the test thread ticks inside
''' each dialog's message loop. Message boxes (Mono's own form) are confirmed and their texts kept.
''' </summary>
Friend Class WizardDriver
    Implements IDisposable

    Private ReadOnly m_Timer As New Timer With {.Interval = 100}
    Private ReadOnly m_Handled As New Dictionary(Of Form, Integer)
    Private ReadOnly m_HeaderRow As Boolean

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Titles As New List(Of String)

    Public Sub New(ByVal headerRow As Boolean)
        m_HeaderRow = headerRow
        ' A page of an earlier import whose own load threw may still be open: hidden, it is not
        ' taken for one of this import's dialogs.
        For Each left As Form In Application.OpenForms.Cast(Of Form)().ToList()
            left.Hide()
        Next
        AddHandler m_Timer.Tick, AddressOf Answer
        m_Timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        If Application.OpenForms.Count = 0 Then Return
        Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If Not dialog.Visible Then Return
        If m_Handled.ContainsKey(dialog) Then
            m_Handled(dialog) += 1
            If m_Handled(dialog) = 50 Then
                Dialogs.Add("stuck:" & dialog.GetType().Name)
                dialog.BeginInvoke(New MethodInvoker(Sub() dialog.DialogResult = DialogResult.Cancel))
            End If
            Return
        End If
        m_Handled.Add(dialog, 0)

        If Not Dialogs.Contains(dialog.GetType().Name) Then Dialogs.Add(dialog.GetType().Name)
        Titles.Add(dialog.Text)
        ' An address book from CSV/TEXT: the first offered send mode is ticked, as Next needs one.
        If dialog.GetType().Name = "FFileImportFileSelecter" Then
            Dim modes As CheckedListBox = CType(Find(dialog, "clbSendMode"), CheckedListBox)
            If modes.Visible AndAlso modes.Items.Count > 0 AndAlso modes.CheckedItems.Count = 0 Then
                modes.SelectedIndex = 0
                modes.SetItemChecked(0, True)
            End If
        End If
        ' The LDIF and structured-text pages, too, set themselves up on their first activation.
        If (dialog.GetType().Name = "FLdifItemSetting" OrElse dialog.GetType().Name = "FStructuredTextItemSetting") AndAlso Not CBool(dialog.GetType().GetField("myActivate", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)) Then Activate(dialog)
        Select Case dialog.GetType().Name
            Case "MessageBoxForm"
                Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                Click(dialog, CType(dialog.AcceptButton, Button))
            Case "FCsvTextDelimiterSetting"
                If CType(Find(dialog, "lstData"), ListView).Items.Count = 0 Then Activate(dialog)
                CType(Find(dialog, "chkHeaderStartRow_Acs"), CheckBox).Checked = m_HeaderRow
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FCsvTextItemSetting"
                ' Each field takes the column at its own position.
                Dim items As ListView = CType(Find(dialog, "lstItems"), ListView)
                Dim columns As ListView = CType(Find(dialog, "lstColumns"), ListView)
                ' The lists fill on the form's first activation, which Xvfb without a window manager may not give.
                If items.Items.Count = 0 Then Activate(dialog)
                For i As Integer = 0 To Math.Min(items.Items.Count, columns.Items.Count) - 1
                    items.SelectedIndices.Clear() : items.Items(i).Selected = True
                    columns.SelectedIndices.Clear() : columns.Items(i).Selected = True
                    CType(Find(dialog, "btnSet_Acs"), Button).PerformClick()
                Next
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FLdifItemSetting", "FStructuredTextItemSetting", "FFileImportFileSelecter"
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FFileImportSelectRecord"
                Dim list As ListView = CType(Find(dialog, "lstData"), ListView)
                If list.Items.Count = 0 Then Activate(dialog)
                For Each item As ListViewItem In list.Items
                    item.Selected = True
                Next
                CType(Find(dialog, "btnSelect_Acs"), Button).PerformClick()
                Click(dialog, Find(dialog, "btnImport_Acs"))
        End Select
    End Sub

    ''' <summary>Clicks after this tick has returned, so that a dialog the click opens gets its own ticks.</summary>
    Private Shared Sub Click(ByVal dialog As Form, ByVal button As Control)
        dialog.BeginInvoke(New MethodInvoker(AddressOf CType(button, Button).PerformClick))
    End Sub

    Private Shared Sub Activate(ByVal dialog As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog, {EventArgs.Empty})
    End Sub

    Private Shared Function Find(ByVal dialog As Form, ByVal name As String) As Control
        Return dialog.Controls.Find(name, True)(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub
End Class
