' Shared by SdkLibV55 (074), SdkLibV63 (113), SdkLibV62 and SdkLibV422 (071): each compiles this file with its version's symbol.
Imports System.Windows.Forms

#If SDKLIBV63 Then
Namespace SdkLibV63.Gui.Utility
#ElseIf SDKLIBV62 Then
Namespace SdkLibV62.Gui.Utility
#ElseIf SDKLIBV422 Then
Namespace SdkLibV422.Gui.Utility
#Else
Namespace SdkLibV55.Gui.Utility
#End If

    ''' <summary>
    ''' メッセージID(リソース DRADEVIO.bt.psa.v4.SdkLibVxx.Message.&lt;ID&gt;)のメッセージボックス。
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
            Dim text As String = Logger.CResourceUtility.GetResourceMessage(messageId)
            If parent IsNot Nothing AndAlso parent.InvokeRequired Then
                Return CType(parent.Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(parent, text, parent.Text, buttons, icon))), DialogResult)
            End If
            Return MessageBox.Show(parent, text, If(parent Is Nothing, "", parent.Text), buttons, icon)
        End Function

    End Class

End Namespace
