' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#If SDKLIBV613 Then
Namespace SdkLibV613.Logger
#Else
Namespace SdkLibV611.Logger
#End If

    ''' <summary>
    ''' 通信ログの出力先
    ''' </summary>
    Public Interface ILogger

        ReadOnly Property FileName() As String
        ''' <summary>送受信したXMLを出力する</summary>
        Sub XmlLog(ByVal tag As String, ByVal xml As String)
        ''' <summary>添付ファイルの名前を出力する</summary>
        Sub log(ByVal fileName As String, ByVal tag As String, ByVal message As String)
        ''' <summary>ユーザー向けの処理結果を出力する(lev: I=成功, E=失敗)</summary>
        Sub UserLog(ByVal hostAddress As String, ByVal modelName As String, ByVal message As String, ByVal lev As String)
        Sub LogHeader(ByVal title As String)
        Sub LogFooter(ByVal message As String)
        Sub Close()
        ''' <summary>種別を付けて1行出力する</summary>
        Sub WriteLine(ByVal type As LogMessageType, ByVal message As String)

    End Interface

    ''' <summary>WriteLine が付ける行の種別</summary>
    Public Enum LogMessageType
        FAULT
    End Enum

End Namespace
