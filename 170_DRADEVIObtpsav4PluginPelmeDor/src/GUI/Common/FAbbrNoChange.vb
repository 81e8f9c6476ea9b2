' A dialog for choosing a new number for an address entry. It opens with the entry's current
' number in the text box. OK accepts only a number from 1 to the collection's Count whose slot
' holds no entry; otherwise it shows an error and stays open. On success it stores that slot's
' number in ChangeNo and closes with OK. Cancel closes through its own DialogResult.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Common
    ''' <summary>
    ''' The new number of an address entry: OK takes a number of the address book whose slot holds
    ''' no entry.
    ''' </summary>
    Public Class FAbbrNoChange
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblTitle_Acs As New Label With {.Name = "lblTitle_Acs", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtAbbrNo As New TextBox With {.Name = "txtAbbrNo", .Left = 140, .Top = 12, .Width = 80}
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        ''' <summary>
        ''' WithEvents lets btnOK_Click handle the click, and the button has no DialogResult, so a
        ''' rejected number leaves the dialog open.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 88, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 184, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myAbbrList As DataObjectV62.Device.Address.CAbbrCollection
        Private myMessageBox As CMessageBox

        Public Sub New(ByVal _AbbrList As DataObjectV62.Device.Address.CAbbrCollection, ByVal editAbbr As DataObjectV62.Device.Address.CAbbr, ByVal _DeviceInfo As DataObjectV62.CDevice, ByVal _ParameterInfo As CParameterInfo, ByVal strHelpKey As String)
            myAbbrList = _AbbrList
            myMessageBox = New CMessageBox(_ParameterInfo.MessageBoxTitle)
            Me.Name = "FAbbrNoChange"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(284, 92)
            txtAbbrNo.Text = editAbbr.AbbrNo
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {lblTitle_Acs, txtAbbrNo, pnlButtons_No})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>The number chosen, as the address book writes it.</summary>
        Public Property ChangeNo() As String

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            Dim intNo As Integer
            ' The slot for number n is myAbbrList(n - 1), so "3" checks index 2. OrElse stops at
            ' the first failure, so "abc", "0" or Count + 1 never reach the indexer.
            If Not Integer.TryParse(txtAbbrNo.Text, intNo) OrElse intNo < 1 OrElse intNo > myAbbrList.Count OrElse myAbbrList(intNo - 1).IsEntry() Then
                myMessageBox.ShowErrorMsg("ValidateError_Neccesary", "")
                Return
            End If
            ' Takes the slot's own AbbrNo rather than the typed text, so " 3" or "+3", which
            ' TryParse accepts, still returns myAbbrList(2).AbbrNo.
            ChangeNo = myAbbrList(intNo - 1).AbbrNo
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
