' Looks up the cached WSDL folder for a device host. It returns True and the folder path when the
' named file already exists under dataFolder\WsdlCache\host, and otherwise returns False with an
' empty path.
Imports System.IO
Namespace SdkLibV50.ComSequence
''' <summary>
''' WSDL情報管理クラス
''' </summary>
''' <remarks></remarks>
Public Class CWsdlController

    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, _
                                          ByVal hostAddress As String, _
                                          ByVal wsdlFileName As String, _
                                          ByRef outFolder As String) As Boolean

        'IPv6対応  2010.12.21
        If hostAddress.IndexOf(":") > -1 Then
            ' Colons cannot appear in Windows folder names, so an IPv6 host such as fe80::1
            ' becomes the folder fe80__1.
            hostAddress = Replace(hostAddress, ":", "_")
        End If

        'キャッシュフォルダ名取得
        Dim wsdlCacheFolder As String = dataFolder & "\WsdlCache\" & hostAddress
        'キャッシュファイル名取得
        Dim wsdlCacheFile As String = wsdlCacheFolder & "\" & wsdlFileName

        'ファイルの存在チェック
        If File.Exists(wsdlCacheFile) Then
            'ファイルが存在する場合
            'WSDLファイルがある場所をセット
            outFolder = wsdlCacheFolder
            Return True
        End If

        'ファイルが存在しない場合は空
        outFolder = ""
        Return False

    End Function


End Class
End Namespace
