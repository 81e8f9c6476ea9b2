Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI.Common
    ''' <summary>
    ''' Asked when users or tracks that own boxes are deleted: their boxes are deleted with them, or
    ''' kept as public boxes. OK keeps the choice in BOXDeleteOption (True: delete).
    ''' </summary>
    Public Class FDialogBoxDelete
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend rdoBoxPublic As New RadioButton With {.Name = "rdoBoxPublic", .Left = 16, .Top = 16, .Width = 340, .Checked = True}
        Friend rdoBoxDelete As New RadioButton With {.Name = "rdoBoxDelete", .Left = 16, .Top = 44, .Width = 340}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 84, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Property HelpKeyWord() As String = ""
        ''' <summary>"user" or "track": whose boxes are asked for.</summary>
        Public Property ParentType() As String = ""
        Public Property BOXDeleteOption() As Boolean

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _HelpFolderPath As String)
            Me.Name = "FDialogBoxDelete"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {rdoBoxPublic, rdoBoxDelete, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            BOXDeleteOption = rdoBoxDelete.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
