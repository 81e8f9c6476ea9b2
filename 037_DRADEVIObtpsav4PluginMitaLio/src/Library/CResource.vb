' Looks up localized strings in the project's resource manager. Keys are prefixed with the plugin
' namespace and their dots turned into underscores to match resource names. A lookup that finds
' nothing, or returns the key itself, is passed to ApendLog together with the caller's tag and
' text.
Option Strict On

Imports System

Namespace Library
    Public Class CResource
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.MitaLio."
        Private Const DefaultPath As String = "C:\Temp\Log.txt"

        ''' <summary>Get resource string from the project resources</summary>
        ''' <param name="strResourceCode">Resource key</param>
        ''' <returns>resource string</returns>
        ''' <remarks>The default namespace is prefixed to the key when it is missing</remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            ' Keys get the namespace prefix, then dots become underscores. For example,
            ' "Message_ExitSystem" is looked up as
            ' "DRADEVIO_bt_psa_v4_Plugin_MitaLio_Message_ExitSystem".
            Dim sResult As String = ""
            Try
                ' InStr returns 0 only when the prefix does not appear anywhere in the key, so
                ' keys that already carry it are not prefixed twice.
                If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then
                    strResourceCode = DEFAULT_NAMESPACE & strResourceCode
                End If
                ' Set before the lookup so that, if GetString throws, the empty Catch returns the
                ' prefixed key.
                sResult = strResourceCode
                sResult = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
                ' A missing entry yields Nothing. The key, tag and text are passed to ApendLog
                ' joined by commas, and Nothing is still returned to the caller.
                If ((strResourceCode = sResult) OrElse (sResult Is Nothing) OrElse (sResult = "")) Then
                    ApendLog(strResourceCode & "," & sTag & "," & tText)
                End If
                ' A value made of a single carriage return (&HD) becomes an empty string. Len of
                ' Nothing is 0, so a missing entry passes through unchanged.
                If Len(sResult) = 1 AndAlso Asc(Left(sResult, 1)) = &HD Then sResult = ""
            Catch ex As Exception
            Finally

            End Try
            Return sResult
        End Function

        Public Shared Function GetResource_Japanese(ByVal strResourceCode As String) As String
            Return strResourceCode
        End Function

        Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        Shared Function ApendLog(ByVal strMessage As String, Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Dots become underscores, and Nothing becomes an empty string.
        ''' </summary>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            Else
                Return target.Replace(".", "_")
            End If
        End Function
    End Class
End Namespace
