' Declares the output target for communication logs, which callers write exchanged XML and
' user-facing results into and then close.
Namespace SdkLibV515s.Logger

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
        ''' <summary>
        ''' The interface enforces no order among LogHeader, LogFooter and Close; that is left to
        ''' implementers and callers.
        ''' </summary>
        Sub LogHeader(ByVal title As String)
        Sub LogFooter(ByVal message As String)
        Sub Close()

    End Interface

End Namespace
