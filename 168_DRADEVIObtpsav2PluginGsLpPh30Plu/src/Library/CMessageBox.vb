Namespace Library
    ''' <summary>
    ''' Message boxes with the plugin's title and texts.
    ''' </summary>
    Public Class CMessageBox

        Private m_MessageBoxTitle As String

        Public Sub New(ByVal _MessageBoxTitle As String)
            m_MessageBoxTitle = _MessageBoxTitle
        End Sub

        ''' <summary>Shows the text of the key, then the detail, as an error.</summary>
        Public Function ShowErrorMsg(ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult
            Dim text As String = CResource.GetResource(sResource)
            If sDetail <> "" Then
                text = text & vbCrLf & sDetail
            End If
            Return MessageBox.Show(text, m_MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Function

    End Class
End Namespace
