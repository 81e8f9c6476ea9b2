Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Common
    ''' <summary>
    ''' Asked when users or tracks that own boxes are deleted: delete their boxes, or keep them as
    ''' public boxes. OK returns the choice in BOXDeleteOption.
    ''' </summary>
    Public Class FDialogBoxDelete
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblMainMsg As New Label With {.Name = "lblMainMsg", .Left = 12, .Top = 12, .Width = 356, .Height = 36}
        Friend grpBoxOption As New GroupBox With {.Name = "grpBoxOption", .Left = 12, .Top = 52, .Width = 356, .Height = 72}
        Friend rdoDeleteBox As New RadioButton With {.Name = "rdoDeleteBox", .Left = 12, .Top = 20, .Width = 330}
        Friend rdoChangePublic As New RadioButton With {.Name = "rdoChangePublic", .Left = 12, .Top = 44, .Width = 330, .Checked = True}
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        Friend btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 8, .Width = 88, .DialogResult = DialogResult.OK}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>The help page of the calling list.</summary>
        Public Property HelpKeyWord() As String
        ''' <summary>"user" or "track": whose boxes are asked about.</summary>
        Public Property ParentType() As String

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _HelpFolderPath As String)
            Me.Name = "FDialogBoxDelete"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 176)
            grpBoxOption.Controls.AddRange(New Control() {rdoDeleteBox, rdoChangePublic})
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {lblMainMsg, grpBoxOption, pnlButtons_No})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>True when the boxes are to be deleted with their owners.</summary>
        Public ReadOnly Property BOXDeleteOption() As Boolean
            Get
                Return rdoDeleteBox.Checked
            End Get
        End Property

    End Class
End Namespace
