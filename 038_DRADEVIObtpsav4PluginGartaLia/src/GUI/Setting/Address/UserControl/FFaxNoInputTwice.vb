' The build symbol picks which plug-in library supplies CParameterInfo, CMessageBox and
' CFormUtility. The form compares the second entry with the number given to its constructor and,
' on a mismatch, shows an error instead of closing.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' The second entry of a fax number, where the device asks for it twice: OK closes only when
    ''' it matches the number of the page.
    ''' </summary>
    Public Class FFaxNoInputTwice
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblFaxNo_Acs As New Label With {.Name = "lblFaxNo_Acs", .Text = "Fax number (again):", .Left = 12, .Top = 16, .Width = 140}
        Friend txtFaxNo As New TextBox With {.Name = "txtFaxNo", .Left = 156, .Top = 12, .Width = 200}
        ''' <summary>
        ''' OK carries no DialogResult, so Enter or a click closes the dialog only through the
        ''' handler.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 172, .Top = 48, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 268, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' The number to match, fixed at construction.
        ''' </summary>
        Private ReadOnly myFaxNo As String
        Private ReadOnly myMessageBox As CMessageBox

        Public Sub New(ByVal strFaxNo As String, ByVal objParameterInfo As CParameterInfo, ByVal strHelpKey As String)
            myFaxNo = strFaxNo
            ' One message box, titled from the parameter info's MessageBoxTitle, serves every
            ' mismatch.
            myMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)
            Me.Name = "FFaxNoInputTwice"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(370, 88)
            Me.Controls.AddRange(New Control() {lblFaxNo_Acs, txtFaxNo, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' The comparison is exact, with no trimming or case folding, so "0123 " does not match
            ' "0123".
            If txtFaxNo.Text <> myFaxNo Then
                ' The two fax numbers differ.
                myMessageBox.ShowErrorMsg("Error_FaxNoInputTwice", "")
                ' Returns without a DialogResult, so the dialog stays open for another try.
                Return
            End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
