Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Setting.Address.ProgramKey
    ''' <summary>
    ''' The program-key editor: the key's name. OK keeps the edit in EditProgramKey.
    ''' </summary>
    Public Class FSingleEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblName As New Label With {.Name = "lblName", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtName As New TextBox With {.Name = "txtName", .Left = 140, .Top = 12, .Width = 220}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 52, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 52, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditProgramKey As DataObjectV62.Device.Address.CProgramKey

        ''' <summary>The key as the device holds it, before this edit.</summary>
        Public Property OriginalProgramKey() As DataObjectV62.Device.Address.CProgramKey

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV62.CDevice)
            Me.Name = "FSingleEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 92)
            Me.Controls.AddRange(New Control() {lblName, txtName, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property EditProgramKey() As DataObjectV62.Device.Address.CProgramKey
            Get
                Return myEditProgramKey
            End Get
            Set(ByVal value As DataObjectV62.Device.Address.CProgramKey)
                myEditProgramKey = value
                txtName.Text = value.Name
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            myEditProgramKey.Name = txtName.Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
