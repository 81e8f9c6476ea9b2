' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.Gui.Utility
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.Gui.Utility
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.Gui.Utility
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.Gui.Utility
#Else
Namespace SdkLibV34.Gui.Utility
#End If

    ''' <summary>
    ''' Message boxes with the library's messages, by message id.
    ''' </summary>
    Public Class CMessageBox

        Public Shared Sub ShowError(ByVal owner As IWin32Window, ByVal messageId As String)
            MessageBox.Show(owner, Logger.CResourceUtility.GetResourceMessage(messageId), Logger.CResourceUtility.GetResourceMessage("ERROR"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Function ShowYesNoWarning(ByVal owner As IWin32Window, ByVal messageId As String) As DialogResult
            Return MessageBox.Show(owner, Logger.CResourceUtility.GetResourceMessage(messageId), Logger.CResourceUtility.GetResourceMessage("WARNING"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End Function

    End Class

End Namespace
