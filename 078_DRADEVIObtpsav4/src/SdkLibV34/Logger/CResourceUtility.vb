' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.Logger
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.Logger
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.Logger
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.Logger
#Else
Namespace SdkLibV34.Logger
#End If

    ''' <summary>
    ''' The library's messages and form texts from its resources (My/Resources), whose names are
    ''' the full ids with "." as "_": "Log.Success" is DRADEVIO_bt_psa_v4_SdkLibVxx_Message_Log_Success.
    ''' </summary>
    Public Class CResourceUtility

        Private Shared ReadOnly LibraryPrefix As String = GetType(CResourceUtility).Namespace.Replace(".Logger", "")

        ''' <summary>
        ''' The message with this id; "" when the resources hold none.
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal messageId As String) As String
            Return GetResource(LibraryPrefix & ".Message." & messageId)
        End Function

        ''' <summary>
        ''' Sets the form's caption and its controls' texts from the resources named after the
        ''' form's class and the controls' names, where the resources hold one.
        ''' </summary>
        Public Shared Sub SetFormText(ByVal form As Form)
            Dim text As String = GetResource(form.GetType().FullName)
            If text <> "" Then form.Text = text
            SetControlText(form.GetType().FullName, form.Controls)
        End Sub

        Private Shared Sub SetControlText(ByVal formName As String, ByVal controls As Control.ControlCollection)
            For Each ctl As Control In controls
                Dim text As String = GetResource(formName & "." & ctl.Name)
                If text <> "" Then ctl.Text = text
                SetControlText(formName, ctl.Controls)
            Next
        End Sub

        Private Shared Function GetResource(ByVal id As String) As String
            Dim text As String = My.Resources.ResourceManager.GetString(id.Replace("."c, "_"c))
            Return If(text, "")
        End Function

    End Class

End Namespace
