' Drives a finger-vein enrolment dialog, loaded by reflection from the built plugin assembly, by
' clicking its buttons from a Windows Forms timer and answering its message boxes. Then it checks
' the dialog's result rows, status label and captured templates, and checks CBiometricMatching on
' its own. Each test writes the finger file before enrolling. The constructor deletes that file,
' so a test that writes nothing enrols with no finger. Message texts from every Enrol call in one
' test collect in m_Messages. Dispose clears the variable, deletes the file and disposes every
' dialog LoadJoumonForm made.
Imports System.Reflection
Imports DRADEVIO.bt.Library.UserAuth.BiometricLibrary
Imports DRADEVIO.bt.Library.UserAuth.BiometricPlugin

''' <summary>
''' 095: finger-vein enrolment in JoumonMainForm, loaded as 004 loads it; 124: matching. The
''' stand-in reader (stubs/JoumonReader) takes its finger from the file PSA_JOUMON_FINGER names.
''' </summary>
Public Class BiometricTests
    Implements IDisposable

    ''' <summary>
    ''' A fixed name, so every instance uses the same file, and each test must write or delete it
    ''' before it enrols.
    ''' </summary>
    Private ReadOnly m_Finger As String = Path.Combine(Path.GetTempPath(), "Biometric.Tests.finger")
    ''' <summary>Texts of the message boxes the dialog showed, in order.</summary>
    Private ReadOnly m_Messages As New List(Of String)
    ''' <summary>
    ''' ShowDialog hides a modal form without disposing it, so the tests can read its controls after
    ''' it returns; the forms are disposed here only in Dispose.
    ''' </summary>
    Private ReadOnly m_Dialogs As New List(Of Form)

    Public Sub New()
        ' File.Delete does not throw when the file is missing, so this also covers a clean start.
        File.Delete(m_Finger)
        Environment.SetEnvironmentVariable("PSA_JOUMON_FINGER", m_Finger)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting the variable to Nothing removes it from the process environment.
        Environment.SetEnvironmentVariable("PSA_JOUMON_FINGER", Nothing)
        File.Delete(m_Finger)
        m_Dialogs.ForEach(Sub(f) f.Dispose())
    End Sub

    ''' <summary>004's LoadJoumonForm: the first public class whose name ends with JoumonMainForm.</summary>
    Private Function LoadJoumonForm() As IJoumonForm
        ' The plugin is found by going up two folders from the test output folder, into the plugin
        ' project's folder, then into a folder with the same last name as the test output folder.
        Dim dir As String = Path.GetDirectoryName(GetType(BiometricTests).Assembly.Location)
        Dim asm As Assembly = Assembly.LoadFrom(Path.Combine(dir, "..", "..", "DRADEVIObtLibraryUserAuthBiometr", Path.GetFileName(dir), "BiometricPluginForBulkMaintenance.dll"))
        ' First throws if no type matches, so a plugin without such a form fails the test here.
        Dim t As Type = asm.GetTypes().First(Function(x) x.IsClass AndAlso x.IsPublic AndAlso Not x.IsAbstract AndAlso x.Name.EndsWith("JoumonMainForm"))
        Dim dialog As Object = asm.CreateInstance(t.FullName)
        ' Recorded before the cast to IJoumonForm, so Dispose still disposes the form if that cast
        ' fails.
        m_Dialogs.Add(DirectCast(dialog, Form))
        Return DirectCast(dialog, IJoumonForm)
    End Function

    ''' <summary>
    ''' Shows the dialog as a user would use it: Start as many times as given, while Start is
    ''' enabled; then OK when it is enabled, else Cancel. A message box is read and answered. Start
    ''' is clicked after the tick returns, so that a message box it shows gets ticks of its own.
    ''' </summary>
    Private Function Enrol(ByVal dialog As IJoumonForm, ByVal starts As Integer) As DialogResult
        Dim form As Form = DirectCast(dialog, Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    ' Any other visible open form is taken to be a message box; one is handled per
                    ' tick, and the tick returns so Start is not clicked in the same tick.
                    For Each open As Form In Application.OpenForms
                        If open IsNot form AndAlso open.Visible Then
                            ' The text comes from the message form's private msgbox_text field;
                            ' GetField gives Nothing on a form without that field, and the call
                            ' then throws.
                            m_Messages.Add(CStr(open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open)))
                            open.AcceptButton.PerformClick()
                            Return
                        End If
                    Next
                    Dim start As Button = Find(Of Button)(form, "btnStart")
                    ' The lambda decrements the starts parameter itself. With starts 3, three
                    ' ticks click Start while it is enabled. The next free tick ends the dialog.
                    ' If Start is disabled while starts remain, the dialog is ended early.
                    If starts > 0 AndAlso start.Enabled Then
                        starts -= 1
                        form.BeginInvoke(New MethodInvoker(AddressOf start.PerformClick))
                        Return
                    End If
                    ' Stopped before the final click so that no tick fires after the dialog
                    ' closes.
                    timer.Stop()
                    Dim ok As Button = Find(Of Button)(form, "btnOK")
                    If ok.Enabled Then ok.PerformClick() Else Find(Of Button)(form, "btnCancel").PerformClick()
                End Sub
            timer.Start()
            ' The modal loop of ShowDialog runs the timer's ticks; the result is whatever OK or
            ' Cancel set.
            Return dialog.ShowDialog(Nothing)
        End Using
    End Function

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searches nested containers too; (0) throws when no control has the name, and DirectCast
        ' throws on the wrong control type.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Rows(ByVal dialog As IJoumonForm) As String()
        ' The second column of each result row, in list order: one status per capture.
        Return Find(Of ListView)(DirectCast(dialog, Form), "ltvResult").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub ThreeCapturesGiveTemplatesThatVerify()
        File.WriteAllText(m_Finger, "vein pattern of alice's index finger")
        Dim dialog As IJoumonForm = LoadJoumonForm()
        dialog.UserName = "alice"
        ' Three Starts fill the three rows, after which OK is enabled.
        Assert.Equal(DialogResult.OK, Enrol(dialog, 3))
        Assert.Equal({"OK", "OK", "OK"}, Rows(dialog))
        Assert.Equal("Success", Find(Of Label)(DirectCast(dialog, Form), "lblResultStatus").Text)

        ' The stored template from the enrolment is accepted, and the match template from the same
        ' enrolment verifies against it.
        Using matching As IBiometricMatching = New CBiometricMatching()
            Assert.True(matching.AddStoredTemplate(dialog.CapturedStoreTemplate))
            Assert.True(matching.Verify(dialog.CapturedMatchTemplate))
        End Using
    End Sub

    <Fact>
    Public Sub TheSameFingerIsNotEnrolledTwice()
        File.WriteAllText(m_Finger, "vein pattern of alice's index finger")
        Dim first As IJoumonForm = LoadJoumonForm()
        Assert.Equal(DialogResult.OK, Enrol(first, 3))

        Dim again As IJoumonForm = LoadJoumonForm()
        ' Giving the second dialog the first one's stored template makes the same finger count as
        ' already registered.
        again.StoredTemplateList.Add(first.CapturedStoreTemplate)
        Assert.Equal(DialogResult.Cancel, Enrol(again, 3))
        ' m_Messages spans both enrolments, so the first one showed no message box and the second
        ' showed exactly this one.
        Assert.Equal({"This finger is already registered."}, m_Messages)
        ' The three captures are to be taken again.
        Assert.Equal({"Ready", "-", "-"}, Rows(again))
        Assert.Null(again.CapturedStoreTemplate)
    End Sub

    <Fact>
    Public Sub AFailedCaptureMarksItsRowForRestart()
        Dim dialog As IJoumonForm = LoadJoumonForm()
        ' No finger file exists, so the one Start fails. OK stays disabled and the dialog ends
        ' through Cancel.
        Assert.Equal(DialogResult.Cancel, Enrol(dialog, 1))
        Assert.Equal({"Read again", "-", "-"}, Rows(dialog))
        Assert.Equal("Not registered", Find(Of Label)(DirectCast(dialog, Form), "lblResultStatus").Text)
        Assert.Null(dialog.CapturedStoreTemplate)
    End Sub

    <Fact>
    Public Sub ATemplateVerifiesAgainstItselfAndNotAnother()
        Using matching As IBiometricMatching = New CBiometricMatching()
            ' Plain strings act as templates here, with no dialog involved.
            Assert.True(matching.AddStoredTemplate("template of alice"))
            Assert.True(matching.Verify("template of alice"))
            Assert.False(matching.Verify("template of bob"))
        End Using
    End Sub
End Class
