' Looks up a cached WSDL file for a host under dataFolder\WsdlCache\<host>, putting the folder in
' outFolder when the file exists.
Imports System.IO
Namespace SdkLibV55.ComSequence
Public Class CWsdlController

    'WSDL取得・キャッシュ処理
    '機種ごとにWSDL情報を保持する
    'WSDL情報はCSDK/WSDLCache/{IPアドレス}/{wsdlファイル名}という構造で保持する。
    '（ポート番号情報が含まれるため、:を_に置き換える）
    'WSDL情報をキャッシュ済みであれば、キャッシュから利用する。
    '機種情報変更などでポート情報が削除されたときは、デバイスの登録処理(CSDK_SdkDeviceManagerクラス
    'Save_Command/SaveButton_Click)時にキャッシュの情報も削除する。


    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
        'dataFolderに対して、hostAddress情報をもとにWSDL情報が
        '含まれるフォルダから情報を取得しようとする
        '該当のWSDLキャッシュ情報がある場合True/outFolderに情報格納
        '該当する情報がなければFalse/outFolderは空文字

        'hostAddress情報にIP:Portが含まれる場合「IP_Port」に置き換える
        If hostAddress.IndexOf(":") > -1 Then
            ' Every colon is replaced, so "host:50001" becomes the folder name "host_50001".
            hostAddress = Replace(hostAddress, ":", "_")
        End If
        Dim WsdlInfFolder As String = dataFolder & "\WsdlCache\" & hostAddress
        Dim WsdlFilePath As String = WsdlInfFolder & "\" & wsdlFileName
        ' The file itself must exist, and an existing folder alone is not a hit.
        If File.Exists(WsdlFilePath) Then
            outFolder = WsdlInfFolder
            Return True
        End If
        ' On a miss, outFolder is set to an empty string.
        outFolder = ""
        Return False
    End Function

End Class
End Namespace
