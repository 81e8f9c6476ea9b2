' Result codes of file reading: 0 means none, 1 means no data, 9 means any other failure.
Namespace Utility
    ''' <summary>
    ''' ファイル読込処理(Ldif・StructuredText)の戻り値
    ''' </summary>
    Friend Class ImportFileUtility
        Friend Enum ImportFileException
            NO_EXCEPTION = 0
            NO_DATA_EXCEPTION = 1
            OTHER_EXCEPTION = 9
        End Enum
    End Class
End Namespace
