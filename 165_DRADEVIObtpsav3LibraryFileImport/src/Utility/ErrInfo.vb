' Codes a file read returns: no error, no data, or read failure.
Namespace Utility
    ''' <summary>
    ''' ファイル読込処理(Ldif・StructuredText)の戻り値
    ''' </summary>
    Friend Enum ERR_INFO
        NO_ERROR = 0
        DATA_NOTDATA = 1
        FILEREAD_NG = 9
    End Enum
End Namespace
