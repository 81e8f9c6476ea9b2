Namespace Library
    ''' <summary>
    ''' The plugin's texts, from CResource.resx beside this file.
    ''' </summary>
    Public Class CResource

        Private Shared ReadOnly m_ResourceManager As New Resources.ResourceManager(GetType(CResource))

        ''' <summary>
        ''' The text of a key; a key without text gives the key itself.
        ''' </summary>
        ''' <param name="strResourceCode">Resource Key Value</param>
        ''' <param name="sTag">inline param del</param>
        ''' <param name="tText">inline param value</param>
        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            Dim text As String = m_ResourceManager.GetString(strResourceCode)
            If String.IsNullOrEmpty(text) Then
                Return strResourceCode
            End If
            If sTag <> "" Then
                text = text.Replace(sTag, tText)
            End If
            Return text
        End Function

        ''' <summary>
        ''' Create Log file: the plugin writes no log of its own; the SdkLib logs each device access.
        ''' </summary>
        Public Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

    End Class
End Namespace
