' Builds a device's WSDL cache folder as dataFolder\WsdlCache\host and reports whether the named
' WSDL file is already in it; outFolder keeps the path only when the file exists, otherwise it is
' empty.
Namespace SdkLibV521.ComSequence
''' <summary>
''' ＷＳＤＬのコントロールパスを生成するクラス
''' </summary>
Public Class CWsdlController
    ''' <summary>
    ''' ＷＳＤＬのパスを取得する
    ''' </summary>
    ''' <param name="dataFolder">
    ''' ＷＳＤＬを展開するフォルダのパス
    ''' </param>
    ''' <param name="hostAddress">
    ''' 対象デバイスのホストアドレス
    ''' </param>
    ''' <param name="wsdlFileName">
    ''' WSDLファイル名
    ''' </param>
    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
        ' Every colon is replaced so the host can be a folder name; "host:8080" becomes
        ' "host_8080".
        If hostAddress.IndexOf(":") > -1 Then
            hostAddress = Replace(hostAddress, ":", "_")
        End If

        '一旦wsdlのフォルダのパスをdllを開いている位置に設定
        outFolder = dataFolder & _
        "\WsdlCache\" & _
        hostAddress

        Dim strPath As String = outFolder & "\" & _
        wsdlFileName

        If System.IO.File.Exists(strPath) Then
            Return True
        Else
            outFolder = ""
            Return False
        End If
    End Function


End Class
End Namespace
