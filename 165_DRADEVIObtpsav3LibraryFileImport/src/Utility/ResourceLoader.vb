' Looks up strings in My.Resources.ResourceManager, turning each dotted id into a resource key by
' replacing dots with underscores. For example, "Msg.Err" becomes the key "Msg_Err".
#Region "Imports"

Imports System.Reflection
Imports System.Text

#End Region

Namespace Utility

Friend Class ResourceLoader

  Friend Sub New(ByVal asm As System.Reflection.Assembly, ByVal cultureName As String)

  End Sub

#Region "Method"

    Friend Function GetString(ByVal id As String) As String

        Dim value As String = ""

        Try
            value = My.Resources.ResourceManager.GetString(ResourceLoader.getNormalizedNamespace(id))
        Catch ex As Exception
            Try
            Catch ex2 As Exception
                value = id
            End Try
        End Try

        Return value

    End Function

    ''' <summary>
    ''' A non-empty defStr is returned as is, with no lookup. Only an empty defStr leads to a
    ''' resource lookup.
    ''' </summary>
    Friend Function GetString(ByVal id As String, ByVal defStr As String) As String

        Dim value As String = ""

        If defStr.Length = 0 Then

            Try
                value = My.Resources.ResourceManager.GetString(ResourceLoader.getNormalizedNamespace(id))
            Catch ex As Exception
                Try
                Catch ex2 As Exception
                    value = id
                End Try
            End Try

        Else

            value = defStr

        End If

        Return value

    End Function

    Friend Function GetString(ByVal strNamespace As String, _
                              ByVal intNumber As Integer) As String
        Dim value As String = ""
        Try
            ' The key is built from the namespace and the number padded to five digits. For
            ' example, ("Form", 12) gives "Form.00012", which is looked up as "Form_00012".
            value = My.Resources.ResourceManager.GetString(ResourceLoader.getNormalizedNamespace(strNamespace & "." & intNumber.ToString.PadLeft(5, "0"c)))
        Catch ex As Exception
            Try
            Catch ex2 As Exception
                value = strNamespace & "." & intNumber.ToString.PadLeft(5, "0"c)
            End Try
        End Try

        Return value

    End Function

    ''' <summary>
    ''' A Nothing id gives the key "".
    ''' </summary>
    Private Shared Function getNormalizedNamespace(ByVal target As String) As String

        If (target Is Nothing) Then
            Return ""
        Else
            Return target.Replace(".", "_")
        End If

    End Function

#End Region

End Class

End Namespace
