Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs that a controller opens, the way a person would: a timer on the test
''' thread ticks inside each dialog's message loop. File dialogs and message boxes are Mono's own
''' forms; their file-name box and text are reached as Mono builds them.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Private ReadOnly m_Timer As New Timer With {.Interval = 100}
    Private ReadOnly m_Handled As New Dictionary(Of Form, Integer)
    Private ReadOnly m_FilePath As String
    Private ReadOnly m_CryptoKey As String

    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Type names of the dialogs answered, in order.</summary>
    Public ReadOnly Dialogs As New List(Of String)

    Public Sub New(ByVal filePath As String, ByVal cryptoKey As String)
        m_FilePath = filePath
        m_CryptoKey = cryptoKey
        AddHandler m_Timer.Tick, AddressOf Answer
        m_Timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        Dim forms As New List(Of Form)
        For Each f As Form In Application.OpenForms
            forms.Add(f)
        Next
        If forms.Count = 0 Then Return
        Dim dialog As Form = forms(forms.Count - 1)
        If Not dialog.Visible Then Return
        If m_Handled.ContainsKey(dialog) Then
            ' A dialog that stays open after its answer ends the run instead of hanging it.
            m_Handled(dialog) += 1
            If m_Handled(dialog) = 50 Then
                Dialogs.Add("stuck:" & dialog.GetType().Name)
                dialog.DialogResult = DialogResult.Cancel
            End If
            Return
        End If
        m_Handled.Add(dialog, 0)
        Dialogs.Add(dialog.GetType().Name)

        Dim owner As FieldInfo = dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
        If owner IsNot Nothing AndAlso TypeOf owner.GetValue(dialog) Is FileDialog Then
            For Each box As Control In dialog.Controls
                If box.GetType() Is GetType(ComboBox) AndAlso CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then
                    box.Text = m_FilePath
                End If
            Next
            Click(dialog, CType(dialog.AcceptButton, Button))
            Return
        End If

        Select Case dialog.GetType().Name
            Case "MessageBoxForm"
                Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                Click(dialog, CType(dialog.AcceptButton, Button))
            Case "FSetCryptoKey"
                Find(dialog, "txtPassword").Text = m_CryptoKey
                Find(dialog, "txtPasswordConfirm").Text = m_CryptoKey
                Click(dialog, Find(dialog, "btnOK"))
            Case "FICCardSerialRead"
                Click(dialog, Find(dialog, "btnOK"))
            Case "FInputCryptoKey"
                Find(dialog, "txtPassword").Text = m_CryptoKey
                Click(dialog, Find(dialog, "btnOK"))
            Case "FWizardMain"
                ' Highlight every row as with the mouse, then mark them.
                Dim list As ListView = CType(Find(dialog, "lstData"), ListView)
                For Each item As ListViewItem In list.Items
                    item.Selected = True
                Next
                GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                Click(dialog, Find(dialog, "btnSelect_Acs"))
                Click(dialog, Find(dialog, "btnRead_Acs"))
        End Select
    End Sub

    ''' <summary>
    ''' Clicks after this tick has returned, so that a dialog the click opens gets its own ticks.
    ''' </summary>
    Private Shared Sub Click(ByVal dialog As Form, ByVal button As Control)
        dialog.BeginInvoke(New MethodInvoker(AddressOf CType(button, Button).PerformClick))
    End Sub

    Private Shared Function Find(ByVal dialog As Form, ByVal name As String) As Control
        Return dialog.Controls.Find(name, True)(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub
End Class
