' Looks up localized strings in the "Resource" resources of a given assembly, falling back from
' the chosen culture to English and then to the lookup key itself. The constructor fixes the
' ResourceManager and both cultures. Each GetString overload applies the same three-step fallback
' to a different key.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Resources
Imports System.Globalization

Namespace Utility
Friend Class ResourceLoader

    Private Const RESOURCE_NAME As String = "Resource"
    Private Const ROOT_NAME_SPACE As String = "DRADEVIO.bt.psa.v2"

    Private resMan As ResourceManager
    Private currCulture As CultureInfo
    Private currCultureEN As CultureInfo

    '-------------------------------------------------------------------
    ' Constructor
    '-------------------------------------------------------------------
    Friend Sub New(ByVal asm As System.Reflection.Assembly, ByVal cultureName As String)
        resMan = New ResourceManager(RESOURCE_NAME, asm)
        ' An empty name means the current UI culture; cultureName must not be Nothing, since its
        ' Length is read.
        If cultureName.Length = 0 Then
            currCulture = New CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
        Else
            currCulture = New CultureInfo(cultureName)
        End If
        currCultureEN = New CultureInfo("en")
    End Sub

    '-------------------------------------------------------------------
    ' DESCRIPTION: GetString
    '   リソース文字列を取得する。
    ' PARAMETER:
    '   IN     id      リソース ID
    ' RETURN VALUE:
    '   リソース文字列
    '-------------------------------------------------------------------
    Friend Function GetString(ByVal id As String) As String
        Dim theStr As String
        Try
            ' The fallbacks run only when a lookup throws, for instance when no resource set can
            ' be found; for an unknown id ResourceManager returns Nothing without throwing, and
            ' that Nothing is returned.
            theStr = resMan.GetString(id, currCulture)
        Catch e As Exception
            Try
                theStr = resMan.GetString(id, currCultureEN)
            Catch ex As Exception
                ' The last fallback is the id itself, so a failed lookup shows its key.
                theStr = id
            End Try
        End Try
        Return theStr
    End Function

    '-------------------------------------------------------------------
    ' DESCRIPTION: GetString
    '   リソース文字列を取得する。（デフォルトキャプション設定あり）
    ' PARAMETER:
    '   IN     id      リソース ID
    ' RETURN VALUE:
    '   リソース文字列
    '-------------------------------------------------------------------
    Friend Function GetString(ByVal id As String, ByVal defStr As String) As String
        Dim theStr As String
        ' A non-empty default is returned without any lookup; defStr must not be Nothing.
        If defStr.Length = 0 Then
            Try
                theStr = resMan.GetString(id, currCulture)
            Catch e As Exception
                Try
                    theStr = resMan.GetString(id, currCultureEN)
                Catch ex As Exception
                    theStr = id
                End Try
            End Try
        Else
            theStr = defStr
        End If
        Return theStr
    End Function

    '-------------------------------------------------------------------
    ' DESCRIPTION: GetString
    '   リソース文字列を取得する。
    ' PARAMETER:
    '   IN     strNamespace    名前空間
    '   IN     intNumber       番号
    ' RETURN VALUE:
    '   リソース文字列
    '-------------------------------------------------------------------
    Friend Function GetString(ByVal strNamespace As String, ByVal intNumber As Integer) As String
        Dim theStr As String
        Try
            ' The key is the namespace, a dot, and the number padded to five digits, e.g. ("Msg",
            ' 42) gives "Msg.00042", which is also the last fallback.
            theStr = resMan.GetString(strNamespace & "." & intNumber.ToString.PadLeft(5, "0"c), currCulture)
        Catch e As Exception
            Try
                theStr = resMan.GetString(strNamespace & "." & intNumber.ToString.PadLeft(5, "0"c), currCultureEN)
            Catch ex As Exception
                theStr = strNamespace & "." & intNumber.ToString.PadLeft(5, "0"c)
            End Try
        End Try
        Return theStr
    End Function

End Class
End Namespace
