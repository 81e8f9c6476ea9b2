' Shows error or yes/no warning message boxes; the text comes from
' CResourceUtility.GetResourceMessage and the caption is the parent form's title. When called off
' the parent's UI thread, the box is shown through parent.Invoke so it runs on that thread and its
' answer is passed back.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.Gui.Utility

    ''' <summary>
    ''' メッセージID(リソース DRADEVIO.bt.psa.v4.SdkLibV515s.Message.&lt;ID&gt;)のメッセージボックス。
    ''' 作業スレッドから呼ばれた場合は親フォームのスレッドで表示する。
    ''' </summary>
    Public Class CMessageBox

        Public Shared Sub ShowError(ByVal parent As Form, ByVal messageId As String)
            Show(parent, messageId, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Function ShowYesNoWarning(ByVal parent As Form, ByVal messageId As String) As DialogResult
            Return Show(parent, messageId, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End Function

        Private Shared Function Show(ByVal parent As Form, ByVal messageId As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            ' The lookup runs on the calling thread, before any marshalling; an unknown ID yields
            ' the "_"-prefixed key as the text.
            Dim text As String = CResourceUtility.GetResourceMessage(messageId)
            If parent IsNot Nothing AndAlso parent.InvokeRequired Then
                ' Invoke blocks until the box is closed on the UI thread, then returns the answer.
                Return CType(parent.Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(parent, text, parent.Text, buttons, icon))), DialogResult)
            End If
            ' With no parent the caption is empty.
            Return MessageBox.Show(parent, text, If(parent Is Nothing, "", parent.Text), buttons, icon)
        End Function

    End Class

End Namespace
