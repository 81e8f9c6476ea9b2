' Resolves a host name through DNS and returns the first address as text, or an empty string on
' failure.
Imports System
Imports System.Net

Namespace Library.Check
Public Class SystemNet
    ''' <summary>
    ''' ホスト名からIPアドレスを取得します。
    ''' </summary>
    ''' <param name="strHostName">ホスト名</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Shared Function GetIPAddress(ByVal strHostName As String) As String
        Dim Entry As IPHostEntry
        Try
            Entry = Dns.GetHostEntry(strHostName)
            ' A failed lookup and an empty AddressList both end in the Catch.
            Return Entry.AddressList(0).ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
End Namespace
