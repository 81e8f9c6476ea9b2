Namespace FindDeviceWithSNMP.Progress
''' <summary>
''' This is the base for the search wizard forms. Derived forms override GetData and SetData to
''' exchange input as a Hashtable.
''' </summary>
Public Class FCommonWizard
    Inherits System.Windows.Forms.Form

    Private myMessage As Library.FormControl.Popup.DispMsgBox
    ''' <summary>
    ''' Get the input data to be delivered to the search device dialog
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetData() As System.Collections.Hashtable
        ' Callers get Nothing unless a derived form overrides this.
        Return Nothing
    End Function

    ''' <summary>
    ''' Set the default data to be displayed in the search device dialog
    ''' </summary>
    ''' <param name="tblHash"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SetData(ByVal tblHash As System.Collections.Hashtable)

    End Sub
    Public Sub New(ByVal _MessageBoxTitle As String, ByVal _HelpFilePath As String)
        Me.ShowInTaskbar = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        Me.myInit(_MessageBoxTitle, _HelpFilePath)
    End Sub
    Private Sub myInit(ByVal _MessageBoxTitle As String, ByVal _HelpFilePath As String)
        Me.myMessage = New Library.FormControl.Popup.DispMsgBox(_MessageBoxTitle)
        Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_400_240, _
                                            Nothing, Nothing, Nothing, "", _
                                            Nothing, False, False)
    End Sub

    ''' <summary>
    ''' Alt+F4 is marked handled, as in FCommonProgress.
    ''' </summary>
    Private Sub FCommonWizard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.Alt) AndAlso (e.KeyCode = Keys.F4) Then
            e.Handled = True
        End If
    End Sub


End Class
End Namespace
