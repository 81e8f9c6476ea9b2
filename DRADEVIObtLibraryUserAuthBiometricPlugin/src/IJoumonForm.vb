''' <summary>
''' The enrolment dialog as its caller sees it: the caller sets UserName and StoredTemplateList,
''' shows the dialog and, after OK, reads the two templates captured.
''' </summary>
Public Interface IJoumonForm
    Property UserName() As String
    Property StoredTemplateList() As System.Collections.Specialized.StringCollection
    Property CapturedStoreTemplate() As String
    Property CapturedMatchTemplate() As String
    Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
End Interface
