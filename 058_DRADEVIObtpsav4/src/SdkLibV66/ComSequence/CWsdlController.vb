' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Namespace SdkLibV67.ComSequence
#Else
Namespace SdkLibV66.ComSequence
#End If
''' <summary>
''' 機種ごとのWsdlへのパスを保持する
''' </summary>
''' <remarks>
''' 
''' </remarks>
Public Class CWsdlController

    ''' <summary>
    ''' 指定デバイスの「Wsdlファイルが存在するフォルダへのpatch」を取得する
    ''' </summary>
    ''' <param name="dataFolder">wsdlデータを保持するフォルダパス。CAppValue.dll挿入パスを基準パスとして保持する。</param>
    ''' <param name="hostAddress">Wsdlファイルが存在するデバイスのアドレス(例:"192.168.1.50")</param>
    ''' <param name="outFolder">Wsdlファイルが存在するフォルダ</param>
    ''' <param name="wsdlFileName">目的のwsdlファイルファイル名。一例として、DeviceService.wsdl</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean


        If hostAddress.IndexOf(":") > -1 Then
            hostAddress = Replace(hostAddress, ":", "_")
        End If

        ' The cache layout is dataFolder\WsdlCache\<host>\<wsdlFileName>. outFolder is set only
        ' when that file exists; otherwise it is "" and the result is False.
        Dim wsdlfolder As String = dataFolder & "\WsdlCache\" & hostAddress
        Dim wsdlFilePath As String = wsdlfolder & "\" & wsdlFileName
        If System.IO.File.Exists(wsdlFilePath) Then
            outFolder = wsdlfolder
            Return True
        End If
        outFolder = ""
        Return False
    End Function

End Class
End Namespace
