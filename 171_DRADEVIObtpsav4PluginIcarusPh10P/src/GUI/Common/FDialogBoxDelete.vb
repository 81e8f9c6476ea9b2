' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#End If

Namespace GUI.Common
    ''' <summary>
    ''' Asked before users or tracks that own boxes are deleted: delete their boxes, or keep them as
    ''' public boxes. OK keeps the choice in BOXDeleteOption (True: delete).
    ''' </summary>
    Public Class FDialogBoxDelete
        Inherits Form

        Private Const RES As String = "GUI.Common.FDialogBoxDelete."
        Friend ToolTip1 As New ToolTip
        Friend lblMainMsg As New Label With {.Name = "lblMainMsg", .Left = 12, .Top = 12, .Width = 356, .Height = 32}
        Friend grpBoxOption As New GroupBox With {.Name = "grpBoxOption", .Left = 12, .Top = 48, .Width = 356, .Height = 76}
        Friend rdoDeleteBox As New RadioButton With {.Name = "rdoDeleteBox", .Left = 12, .Top = 20, .Width = 330, .Checked = True}
        Friend rdoChangePublic As New RadioButton With {.Name = "rdoChangePublic", .Left = 12, .Top = 46, .Width = 330}
        Friend btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 134, .Width = 88, .DialogResult = DialogResult.OK}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 134, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>The help topic of the page that asks.</summary>
        Public Property HelpKeyWord() As String
        ''' <summary>"user" or "track": whose boxes are meant.</summary>
        Public Property ParentType() As String

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _Message As String)
            Me.Name = "FDialogBoxDelete"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 170)
            grpBoxOption.Controls.AddRange(New Control() {rdoDeleteBox, rdoChangePublic})
            Me.Controls.AddRange(New Control() {lblMainMsg, grpBoxOption, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Text = _ParameterInfo.MessageBoxTitle
            lblMainMsg.Text = If(_Message = "", CResource.GetResource(RES & "lblMainMsg", "", ""), _Message)
            grpBoxOption.Text = CResource.GetResource(RES & "grpBoxOption", "", "")
            rdoChangePublic.Text = CResource.GetResource(RES & "grpBoxOption.rdoChangePublic", "", "")
            btnOK.Text = CResource.GetResource(RES & "pnlButtons_No.btnOK", "", "")
            btnCancel.Text = CResource.GetResource(RES & "pnlButtons_No.btnCancel", "", "")
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' A track's boxes are named by its own text.
            rdoDeleteBox.Text = CResource.GetResource(RES & If(ParentType = "track", "grpBoxOption.rdoDeleteBoxTrack", "grpBoxOption.rdoDeleteBox"), "", "")
        End Sub

        ''' <summary>True when the boxes are to be deleted, False when they are kept as public boxes.</summary>
        Public ReadOnly Property BOXDeleteOption() As Boolean
            Get
                Return rdoDeleteBox.Checked
            End Get
        End Property

    End Class
End Namespace
