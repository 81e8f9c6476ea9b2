' Checks whether a device's WSDL file is cached under the data folder's WsdlCache subfolder named
' after the host, and returns that folder through the ByRef argument when the file exists.
Option Explicit On
Option Strict On

Namespace SdkLibV74.ComSequence
    Public Class CWsdlController

        ''' <summary>
        ''' 指定された機器のWSDL格納フォルダを取得する
        ''' </summary>
        ''' <param name="dataFolder">データフォルダ</param>
        ''' <param name="hostAddress">機器のIPアドレスまたはホスト名</param>
        ''' <param name="wsdlFileName">対象となるWsdlのファイル名</param>
        ''' <param name="outFolder">取得できた場合、格納されているフォルダ名が格納される</param>
        ''' <returns>取得できたらTrue</returns>
        ''' <remarks>IPv6アドレスが指定された場合、":"を"_"に変換する</remarks>
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            ' Windows folder names cannot contain colons, so an IPv6 host such as "fe80::1"
            ' becomes "fe80__1".
            If hostAddress.IndexOf(":") > -1 Then
                hostAddress = Replace(hostAddress, ":", "_")
            End If

            Dim targetFolder As String = dataFolder & "\WsdlCache\" & hostAddress
            If System.IO.File.Exists(targetFolder & "\" & wsdlFileName) Then
                outFolder = targetFolder
                Return True
            Else
                ' On failure outFolder is set to an empty string, so the caller never keeps a
                ' previous value.
                outFolder = ""
                Return False
            End If
        End Function
    End Class
End Namespace
