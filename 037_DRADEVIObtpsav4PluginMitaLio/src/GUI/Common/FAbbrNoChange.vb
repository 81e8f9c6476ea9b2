' A small dialog built in code. The constructor shows the speed dial's current number, and OK
' checks the typed number against myAbbrList before closing. After DialogResult.OK the caller
' reads the accepted number from ChangeNo. On either error a message is shown and the dialog stays
' open with the text as typed.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.Common
    ''' <summary>
    ''' Moves a speed dial to another number: OK takes a number within the address book whose slot
    ''' is free (ChangeNo), else says why and stays open.
    ''' </summary>
    Public Class FAbbrNoChange
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblNo As New Label With {.Name = "lblNo", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtNo As New TextBox With {.Name = "txtNo", .Left = 140, .Top = 12, .Width = 80}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 100, .Top = 48, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 196, .Top = 48, .Width = 88, .DialogResult = DialogResult.Cancel}
        ''' <summary>
        ''' Number n refers to entry n-1 of this collection, and its Count is the highest number
        ''' allowed.
        ''' </summary>
        Private ReadOnly myAbbrList As DataObjectV401.Device.Address.CAbbrCollection
        Private ReadOnly myMessageBox As CMessageBox

        Public Sub New(ByVal _AbbrList As DataObjectV401.Device.Address.CAbbrCollection, ByVal _EditAbbr As DataObjectV401.Device.Address.CAbbr, _
                       ByVal _DeviceInfo As DataObjectV401.CDevice, ByVal _ParameterInfo As CParameterInfo, ByVal _HelpTopic As String)
            myAbbrList = _AbbrList
            myMessageBox = New CMessageBox(_ParameterInfo.MessageBoxTitle)
            Me.Name = "FAbbrNoChange"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(300, 88)
            Me.Controls.AddRange(New Control() {lblNo, txtNo, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            txtNo.Text = _EditAbbr.AbbrNo
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property ChangeNo() As String
            Get
                Return txtNo.Text
            End Get
            Set(ByVal value As String)
                txtNo.Text = value
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            Dim intNo As Integer
            ' TryParse rejects non-numbers and the bounds keep the value within 1..Count. For
            ' example, with 100 entries, 0 and 101 are out of range, while 100 goes on to check
            ' entry 99.
            If Not Integer.TryParse(txtNo.Text, intNo) OrElse intNo < 1 OrElse intNo > myAbbrList.Count Then
                myMessageBox.ShowErrorMsg("Error_OutOfRange", "")
            ElseIf myAbbrList.Item(intNo - 1).IsExist Then
                myMessageBox.ShowErrorMsg("Error_ErrorDataExist", "")
            Else
                ' Writes back the parsed value, so ChangeNo returns the plain number: for example
                ' " 007" becomes "7".
                txtNo.Text = intNo.ToString()
                Me.DialogResult = DialogResult.OK
            End If
        End Sub

    End Class
End Namespace
