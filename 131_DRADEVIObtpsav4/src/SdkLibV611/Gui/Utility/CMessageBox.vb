' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
Imports System.Windows.Forms
#If SDKLIBV613 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV611.Logger
#End If

#If SDKLIBV613 Then
Namespace SdkLibV613.Gui.Utility
#Else
Namespace SdkLibV611.Gui.Utility
#End If

    ''' <summary>
    ''' メッセージID(リソース DRADEVIO.bt.psa.v4.SdkLibV611.Message.&lt;ID&gt;)のメッセージボックス。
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
            Dim text As String = CResourceUtility.GetResourceMessage(messageId)
            If parent IsNot Nothing AndAlso parent.InvokeRequired Then
                Return CType(parent.Invoke(New Func(Of DialogResult)(Function() MessageBox.Show(parent, text, parent.Text, buttons, icon))), DialogResult)
            End If
            Return MessageBox.Show(parent, text, If(parent Is Nothing, "", parent.Text), buttons, icon)
        End Function

    End Class

End Namespace
