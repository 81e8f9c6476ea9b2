' Builds the WSDL cache folder for a host under the data folder and reports, through a Boolean and
' a ByRef argument, whether the named WSDL file is already cached there.
Namespace SdkLibV422
Public Class CWsdlController

#Region "コンストラクタ"
    '***************************************************************************
    '	 機能:			
    '	 管理：			コンストラクタ
    '***************************************************************************
    Public Sub New()

    End Sub
#End Region

#Region "アプリケーションlinkレコード取得"
    '***************************************************************************
    '	 機能:			
    '	 管理：			アプリケーションlinkレコード取得
    '	 変更履歴：	    IP Address は特殊文字を含むので Replace(":" -> "_") をかける
    '***************************************************************************
    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
        ' For example, a host of "myhost:8080" becomes the folder name "myhost_8080".
        If (hostAddress.IndexOf(":") > -1) Then
            hostAddress = Replace(hostAddress, ":", "_")
        End If


        ' For example, "C:\Data" and host "myhost" give "C:\Data\WsdlCache\myhost".
        Dim hostFolder As String = dataFolder + "\WsdlCache\" + hostAddress
        Dim fileName As String = hostFolder + "\" + wsdlFileName

        ' outFolder is filled only when the file exists; otherwise it is set to an empty string
        ' and False is returned.
        If System.IO.File.Exists(fileName) Then
            outFolder = hostFolder
            Return True
        Else
            outFolder = ""
            Return False
        End If
    End Function

#End Region

End Class
End Namespace
