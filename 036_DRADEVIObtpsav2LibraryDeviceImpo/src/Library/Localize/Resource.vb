' Turns a resource code into localized text from the project's resource file. GetResource adds
' DEFAULT_NAMESPACE to the code unless it already contains it, swaps dots for underscores through
' getNormalizedNamespace, and asks the generated ResourceManager for that name. Lookups that find
' nothing are logged with the code, tag and text. Exceptions are swallowed, so callers receive
' Nothing or the prefixed code instead of an error.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check

Namespace Library.Localize
Public Class Resource

    Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v2.Library.DeviceImportLib."

    Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String

        Dim strPropertyValue As String = ""
        Try
            ' InStr returns 0 only when the prefix appears nowhere in the code, not just at its
            ' start, so a code that already carries it anywhere is left as is.
            If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then
                strResourceCode = DEFAULT_NAMESPACE & strResourceCode
            End If
            ' Holds the full code as the result if GetString throws, since the empty Catch leaves
            ' this value unchanged.
            strPropertyValue = strResourceCode
            ' The resource name is the full code with dots replaced by underscores, e.g.
            ' "Message_ExitSystem" becomes
            ' "DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ExitSystem".
            strPropertyValue = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            ' A missing name gives Nothing, and a value equal to its own code is treated as
            ' missing too; both are logged but still returned.
            If strPropertyValue Is Nothing OrElse strResourceCode = strPropertyValue Then
                Log.ApendLog(strResourceCode & "," & sTag & "," & tText, "")
            End If
            ' A value made only of a carriage return (character 13) is returned as an empty
            ' string.
            If Len(strPropertyValue) = 1 Then
                If Asc(Left(strPropertyValue, 1)) = 13 Then
                    strPropertyValue = ""
                End If
            End If
        Catch ex As Exception

        Finally

        End Try
        Return strPropertyValue
    End Function

    Private Shared Function getNormalizedNamespace(ByVal target As String) As String
        ' Nothing maps to an empty string instead of throwing on Replace.
        If target Is Nothing Then
            Return ""
        Else
            Return target.Replace(".", "_")
        End If
    End Function
End Class
End Namespace
