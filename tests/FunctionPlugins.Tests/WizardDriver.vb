Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers a function plug-in's wizard the way a person would: a timer on the test thread ticks
''' inside each modal loop. On each wizard page it marks every listed device and goes on when Next
''' is enabled; file dialogs (Mono's own form) take FilePath, password dialogs Password, the
''' administrator password dialog AdminPassword, and message boxes are confirmed with their texts
''' kept. The rows of a result list are kept in Results.
''' </summary>
Friend Class WizardDriver
    Implements IDisposable

    Private ReadOnly m_Timer As New Timer With {.Interval = 100}
    Private ReadOnly m_Done As New HashSet(Of Object)
    Private m_Ticks As Integer

    Public FilePath As String = ""
    Public Password As String = ""
    Public AdminPassword As String = ""
    ''' <summary>Whether the administrator password dialog's apply-to-others box is ticked.</summary>
    Public ApplyOther As Boolean
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The wizard pages seen, in order.</summary>
    Public ReadOnly Pages As New List(Of String)
    ''' <summary>The rows of the result lists the wizard showed.</summary>
    Public ReadOnly Results As New List(Of String)
    ''' <summary>The filters of the file dialogs the wizard opened.</summary>
    Public ReadOnly Filters As New List(Of String)
    ''' <summary>The wizard page on which Cancel is clicked instead of going on.</summary>
    Public CancelOn As String = ""
    ''' <summary>A user the bulk user wizard's edit page appends (its name; its password the name and "pw").</summary>
    Public NewUser As String = ""
    ''' <summary>A track that the bulk track wizard's edit page opens in its editor (by its name; none to append one), and the name it is given there.</summary>
    Public TrackName As String = ""
    Public NewTrackName As String = ""
    ''' <summary>The name the address-book (or user) wizard's editor gives the first entry (user) listed.</summary>
    Public NewName As String = ""
    ''' <summary>Whether the track editor's Sync box is ticked (the track then written to every device).</summary>
    Public TrackSync As Boolean
    ''' <summary>
    ''' The user editor's card or finger button that the user wizard's editor presses for each of the first UserAuthUsers
    ''' users listed, one after another (its tab shown, the first card kind listed picked): btnRead_ICCard_Acs,
    ''' btnInput_ICCard_Acs (which types CardId), btnBioRead101_Acs; the editor's OK once it is on top again.
    ''' </summary>
    Public UserAuthButton As String = ""
    Public UserAuthUsers As Integer = 1
    Private m_Edited As Integer
    Public CardId As String = ""
    ''' <summary>Whether the user wizard's edit page imports card IDs (FeliCa) from FilePath for the users listed.</summary>
    Public ImportCards As Boolean
    ''' <summary>The row (by the text of one of its columns) that a page with a Delete button deletes before going on.</summary>
    Public DeleteRow As String = ""
    ''' <summary>The keyword that a page with a Search button searches for first, no row highlighted.</summary>
    Public Search As String = ""

    Public Sub New()
        AddHandler m_Timer.Tick, AddressOf Answer
        AddHandler Application.ThreadException, AddressOf Failed
        m_Timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        Try
            AnswerTop()
        Catch ex As Exception
            ' A failure here is the test's own; it is kept and the wizard ended.
            Pages.Add("error:" & ex.ToString())
            If Application.OpenForms.Count > 0 Then EndDialog(Application.OpenForms(Application.OpenForms.Count - 1))
        End Try
    End Sub

    Private Sub AnswerTop()
        If Application.OpenForms.Count = 0 Then Return
        Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If Not dialog.Visible Then Return
        m_Ticks += 1
        If m_Ticks Mod 600 = 0 Then
            ' A wizard that does not end in a minute is ended instead of hanging the run.
            Pages.Add("stuck:" & dialog.GetType().Name)
            EndDialog(dialog)
            Return
        End If
        Dim owner As FieldInfo = dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
        If owner IsNot Nothing AndAlso TypeOf owner.GetValue(dialog) Is FileDialog Then
            If Not m_Done.Add(dialog) Then Return
            Filters.Add(CType(owner.GetValue(dialog), FileDialog).Filter)
            For Each box As Control In dialog.Controls
                If box.GetType() Is GetType(ComboBox) AndAlso CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then box.Text = FilePath
            Next
            Click(dialog, CType(dialog.AcceptButton, Button))
            Return
        End If
        If dialog.GetType().FullName = "DRADEVIO.bt.psa.v3.Library.ICCardImportLib.GUI.FWizardMain" Then
            AnswerCardImport(dialog)
            Return
        End If
        Select Case dialog.GetType().Name
            Case "MessageBoxForm"
                If Not m_Done.Add(dialog) Then Return
                Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                Click(dialog, CType(dialog.AcceptButton, Button))
            Case "FSelectCertType"
                If Not m_Done.Add(dialog) Then Return
                CType(Find(dialog, "rdoRoot"), RadioButton).Checked = True
                Click(dialog, Find(dialog, "OK_Button"))
            Case "FShowCertInfoDetail"
                If Not m_Done.Add(dialog) Then Return
                Click(dialog, Find(dialog, "OK_Button"))
            Case "FSSLNone"
                ' a device plug-in's load task asks before it talks to a device without SSL
                If Not m_Done.Add(dialog) Then Return
                Click(dialog, CType(dialog.AcceptButton, Button))
            Case "FInputPass"
                If Not m_Done.Add(dialog) Then Return
                Find(dialog, "txtPassword").Text = Password
                Click(dialog, Find(dialog, "OK_Button"))
            Case "FSelectTemplate"
                ' the first template, as the list offers it
                If Not m_Done.Add(dialog) Then Return
                Dim templates As ListView = CType(Find(dialog, "ltvTemplte"), ListView)
                If templates.Items.Count > 0 Then templates.Items(0).Selected = True
                Click(dialog, Find(dialog, "btnOK"))
            Case "FUserEdit"
                If UserAuthButton.Length > 0 Then
                    If m_Done.Add(dialog) Then
                        Dim button As Control = Find(dialog, UserAuthButton)
                        Dim page As Control = button.Parent
                        While Not TypeOf page Is TabPage
                            page = page.Parent
                        End While
                        CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
                        Dim cards As ListView = CType(Find(dialog, "lstICCardSetting"), ListView)
                        If cards IsNot Nothing AndAlso cards.Items.Count > 0 Then cards.Items(0).Selected = True
                        Click(dialog, button)
                    ElseIf m_Done.Add(Find(dialog, UserAuthButton)) Then
                        Click(dialog, Find(dialog, "btnOK"))
                    End If
                    Return
                End If
                If Not m_Done.Add(dialog) Then Return
                If NewName.Length > 0 Then
                    Find(dialog, "txtUserName").Text = NewName
                Else
                    Find(dialog, "txtUserName").Text = NewUser
                    Find(dialog, "txtPassword").Text = NewUser & "pw"
                End If
                Click(dialog, Find(dialog, "btnOK"))
            Case "FSearchKey"
                If m_Done.Add(dialog) Then
                    Find(dialog, "txtSearchKeyword").Text = Search
                    Click(dialog, Find(dialog, "btnSearch"))
                ElseIf m_Done.Add(Tuple.Create(dialog, 0)) Then
                    Click(dialog, Find(dialog, "btnCancel"))
                End If
            Case "FCardIdInput"
                If Not m_Done.Add(dialog) Then Return
                Find(dialog, "txtCardId").Text = CardId
                Click(dialog, Find(dialog, "btnOK"))
            Case "JoumonMainForm"
                ' 095's finger enrolment: Start while it is enabled (one capture each, three in all), then OK; Cancel
                ' where the three captures enrolled nothing (a finger refused)
                If Find(dialog, "btnOK").Enabled Then
                    If m_Done.Add(dialog) Then Click(dialog, Find(dialog, "btnOK"))
                ElseIf Find(dialog, "btnStart").Enabled Then
                    Click(dialog, Find(dialog, If(Enumerable.Range(1, 3).Any(Function(n) m_Done.Add(Tuple.Create(dialog, n))), "btnStart", "btnCancel")))
                End If
            Case "FSelectICCardType"
                If Not m_Done.Add(dialog) Then Return
                CType(Find(dialog, "rdoFelica"), RadioButton).Checked = True
                Click(dialog, Find(dialog, "btnOK"))
            Case "FTrackEdit"
                If Not m_Done.Add(dialog) Then Return
                Find(dialog, "txtTrackName").Text = NewTrackName
                If TrackSync Then CType(Find(dialog, "chkSync"), CheckBox).Checked = True
                Click(dialog, Find(dialog, "btnOK"))
            Case "FAbbrEditMail"
                If Not m_Done.Add(dialog) Then Return
                Find(dialog, "txtAbbrName").Text = NewName
                Click(dialog, Find(dialog, "btnOK"))
            Case "FAdminPassword"
                If Not m_Done.Add(dialog) Then Return
                Find(dialog, "txtPassword").Text = AdminPassword
                If ApplyOther Then CType(Find(dialog, "chkApplyForOtherMFP_Acs"), CheckBox).Checked = True
                Click(dialog, Find(dialog, "btnOK_Acs"))
            Case "FFileImportFileSelecter"
                ' the file-import library's pages (165): the first send mode, the header row
                ' skipped, each field from the column at its own position, every record
                If Not m_Done.Add(dialog) Then Return
                Dim modes As CheckedListBox = CType(Find(dialog, "clbSendMode"), CheckedListBox)
                modes.SelectedIndex = 0
                modes.SetItemChecked(0, True)
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FCsvTextDelimiterSetting"
                If Not m_Done.Add(dialog) Then Return
                If CType(Find(dialog, "lstData"), ListView).Items.Count = 0 Then Activate(dialog)
                CType(Find(dialog, "chkHeaderStartRow_Acs"), CheckBox).Checked = True
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FCsvTextItemSetting"
                If Not m_Done.Add(dialog) Then Return
                Dim items As ListView = CType(Find(dialog, "lstItems"), ListView)
                Dim columns As ListView = CType(Find(dialog, "lstColumns"), ListView)
                If items.Items.Count = 0 Then Activate(dialog)
                For i As Integer = 0 To Math.Min(items.Items.Count, columns.Items.Count) - 1
                    items.SelectedIndices.Clear() : items.Items(i).Selected = True
                    columns.SelectedIndices.Clear() : columns.Items(i).Selected = True
                    CType(Find(dialog, "btnSet_Acs"), Button).PerformClick()
                Next
                Click(dialog, Find(dialog, "btnNext_Acs"))
            Case "FFileImportSelectRecord"
                If Not m_Done.Add(dialog) Then Return
                Dim records As ListView = CType(Find(dialog, "lstData"), ListView)
                If records.Items.Count = 0 Then Activate(dialog)
                For Each item As ListViewItem In records.Items
                    item.Selected = True
                Next
                CType(Find(dialog, "btnSelect_Acs"), Button).PerformClick()
                Click(dialog, Find(dialog, "btnImport_Acs"))
            Case "FWizardMain"
                ' a page is shown once the wizard has checked its devices
                If Find(dialog, "pnlClient_No").Controls.Count = 0 Then Return
                Dim page As Control = Find(dialog, "pnlClient_No").Controls(0)
                ' 004's device page, shown while the wizard asks the devices' networks, is filled once they answer
                If page.GetType().Name = "SelectDevice" AndAlso CType(Find(page, "ltvDeviceList"), ListView).Items.Count = 0 Then Return
                ' the user wizard's edit page opens its first UserAuthUsers users in the editor, one after another
                Dim userEdit As Control = If(UserAuthButton.Length > 0, Find(page, "btnEdit_Acs"), Nothing)
                If userEdit IsNot Nothing AndAlso m_Edited < UserAuthUsers Then
                    Dim users As ListView = CType(Find(page, "ltvDeviceList"), ListView)
                    For Each item As ListViewItem In users.Items
                        item.Selected = item.Index = m_Edited
                    Next
                    GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(users, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                    m_Edited += 1
                    Click(dialog, userEdit)
                    Return
                End If
                ' a page that works on the devices (004's load pages) offers Cancel once they have answered
                If page.GetType().Name = CancelOn AndAlso Not Find(dialog, "btnCancel").Enabled Then Return
                If Search.Length > 0 AndAlso Find(page, "btnSearch_Acs") IsNot Nothing AndAlso m_Done.Add(page.GetType().Name & ":search") Then
                    For Each item As ListViewItem In CType(Find(page, "ltvDeviceList"), ListView).Items
                        item.Selected = False
                    Next
                    Click(dialog, Find(page, "btnSearch_Acs"))
                    Return
                End If
                If m_Done.Add(page) Then
                    Pages.Add(page.GetType().Name)
                    If page.GetType().Name = CancelOn Then
                        If Find(page, "ltvDeviceList") IsNot Nothing Then Results.AddRange(CType(Find(page, "ltvDeviceList"), ListView).Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                        Click(dialog, Find(dialog, "btnCancel"))
                        Return
                    End If
                    If DeleteRow.Length > 0 AndAlso Find(page, "btnDelete_Acs") IsNot Nothing Then
                        Dim rows As ListView = CType(Find(page, "ltvDeviceList"), ListView)
                        For Each item As ListViewItem In rows.Items
                            item.Selected = item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(cell) cell.Text = DeleteRow)
                        Next
                        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(rows, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                        Click(dialog, Find(page, "btnDelete_Acs"))
                        Return
                    End If
                    ' The first page that has a file to pick opens its file dialog; a page that
                    ' lists devices (or users) gets them all marked; the user wizard's edit page
                    ' appends NewUser; the track wizard's edit page opens TrackName's row (or a new track) in its editor, the
                    ' address-book wizard's (and, with NewName, the user wizard's) its first entry.
                    Dim edit As Control = If(NewTrackName.Length > 0, Find(page, If(TrackName.Length > 0, "btnEdit_Acs", "btnAppend_Acs")), If(NewName.Length > 0, Find(page, "btnEdit_Acs"), Nothing))
                    Dim pick As Control = If(Find(page, "btnSelect_Acs"), If(NewUser.Length > 0, Find(page, "btnAppend_Acs"), If(ImportCards, Find(page, "btnImportICCard"), If(FilePath.Length > 0, Find(page, "btnImportFromFile_Acs"), edit))))
                    Dim list As ListView = CType(If(Find(page, "lstDevice"), If(pick IsNot Nothing, Find(page, "ltvDeviceList"), Nothing)), ListView)
                    If list IsNot Nothing Then
                        For Each item As ListViewItem In list.Items
                            item.Selected = If(NewTrackName.Length > 0, edit Is Nothing OrElse item.SubItems(1).Text = TrackName, item.Index = 0 OrElse pick Is Nothing OrElse pick.Name <> "btnEdit_Acs")
                        Next
                        ' as with the mouse, so that the page enables its buttons
                        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                    End If
                    ' after this tick, so that a dialog the click opens (an administrator password) gets its own ticks
                    If pick IsNot Nothing Then
                        Click(dialog, pick)
                        Return
                    End If
                End If
                Dim nextButton As Button = CType(Find(dialog, "btnNext_Acs"), Button)
                If nextButton.Enabled AndAlso m_Done.Add(page.GetType().Name & ":next") Then
                    Dim resultList As ListView = CType(Find(page, "ltvDeviceList"), ListView)
                    If resultList IsNot Nothing Then Results.AddRange(resultList.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                    Click(dialog, nextButton)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 057's card-ID import wizard, on each of its pages once: past the parse page, each field from the column at
    ''' its own position, every record read.
    ''' </summary>
    Private Sub AnswerCardImport(ByVal dialog As Form)
        Dim page As Control = Find(dialog, "pnlClient_No").Controls(0)
        If Not m_Done.Add(page) Then Return
        If Find(page, "btnSelect_Acs") IsNot Nothing Then
            For Each item As ListViewItem In CType(Find(page, "lstData"), ListView).Items
                item.Selected = True
            Next
            CType(Find(page, "btnSelect_Acs"), Button).PerformClick()
            Click(dialog, Find(dialog, "btnRead_Acs"))
            Return
        End If
        If Find(page, "btnSet_Acs") IsNot Nothing Then
            CType(Find(page, "btnSet_Acs"), Button).PerformClick()
            CType(Find(page, "btnSet_Acs"), Button).PerformClick()
        End If
        Click(dialog, Find(dialog, "btnNext_Acs"))
    End Sub

    ''' <summary>
    ''' Ends a dialog: by its Cancel button after this tick where it has one (a wizard that asks
    ''' before it closes gets its question answered), else by its result.
    ''' </summary>
    Private Sub EndDialog(ByVal dialog As Form)
        Dim cancel As Control = Find(dialog, "btnCancel")
        If TypeOf cancel Is Button AndAlso cancel.Enabled Then Click(dialog, cancel) Else dialog.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>Clicks after this tick has returned, so that a dialog the click opens gets its own ticks.</summary>
    Private Sub Click(ByVal dialog As Form, ByVal button As Control)
        dialog.BeginInvoke(New MethodInvoker(Sub()
                                                 Try
                                                     CType(button, Button).PerformClick()
                                                 Catch ex As Exception
                                                     Messages.Add(ex.ToString())
                                                 End Try
                                             End Sub))
    End Sub

    ''' <summary>A page that fills its lists on its first activation, which Xvfb without a window manager may not give.</summary>
    Private Shared Sub Activate(ByVal dialog As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog, {EventArgs.Empty})
    End Sub

    ''' <summary>The named control anywhere below parent, Nothing when none.</summary>
    Private Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        For Each child As Control In parent.Controls
            If child.Name = name Then Return child
            Dim found As Control = Find(child, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>An exception that a click ends in is kept, as the wizard would show it.</summary>
    Private Sub Failed(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Messages.Add(e.Exception.ToString())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, AddressOf Failed
        m_Timer.Dispose()
    End Sub
End Class
