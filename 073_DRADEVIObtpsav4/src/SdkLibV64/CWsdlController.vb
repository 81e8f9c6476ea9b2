' Shared with SdkLibV65, which compiles this file with SDKLIBV65 defined.
Imports System.IO

#If SDKLIBV65 Then
Namespace SdkLibV65
#Else
Namespace SdkLibV64
#End If
Public Class CWsdlController

#Region "他のフォルダに存在するいずれかの項目をコピーする処理を追加"
    ''' <summary>
    ''' outFolder is set to the cache folder only when the WSDL file exists there, and to ""
    ''' otherwise. dataFolder should have no trailing backslash.
    ''' </summary>
    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
        '指定されたフォルダにWSDLが存在するか調べる
        '（デバイス設定を読み込んだ後に利用するため、通常この時点で存在する）

        'ホスト名にコロン（：）が含まれる場合、フォルダ名に利用できないので置換する
        If hostAddress.IndexOf(":") > -1 Then
            ' A colon cannot appear in a Windows folder name, so "fe80::1" becomes "fe80__1".
            hostAddress = Replace(hostAddress, ":", "_")
        End If

        'WSDLファイル格納フォルダパスをアプリケーションのDataフォルダ配下で設定
        Dim WsdlFileFolder As String = dataFolder & "\WsdlCache\" & hostAddress

        'WSDLファイル完全指定パスをWSDLファイル格納フォルダパス+\+WSDLファイル名で設定
        Dim WsdlFileFullPath As String = WsdlFileFolder & "\" & wsdlFileName

        ' WSDLファイル完全指定パスのファイルが存在する場合
        If IO.File.Exists(WsdlFileFullPath) Then
            'WSDLファイル格納フォルダパスをディレクトリ名として設定
            outFolder = WsdlFileFolder
            'WSDLファイルが存在しリターン
            Return True
        End If

        'WSDLファイルが存在せずリターン
        outFolder = ""
        Return False
    End Function


#End Region
End Class
End Namespace
