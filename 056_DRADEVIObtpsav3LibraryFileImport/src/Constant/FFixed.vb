' Groups this assembly's internal enumerations: field indexes for imported items, the error codes
' a field check or a file access can report, and the send modes of an ABBR entry. Every member
' carries an explicit integer value. The enums are nested Friend types, so none is visible outside
' the assembly.
Namespace Constant
    Friend Class FFixed

        ''' <summary>
        ''' 項目定数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EItems
            ABBR_NAME = 0
            ABBR_EMAIL = 1
            ABBR_FAX = 2
            ABBR_IFAX = 3
            TRACK_NAME = 4
            TRACK_PASSWORD = 5
            TRACK_INFO = 6
            USER_NAME = 7
            USER_PASSWORD = 8
            USER_EMAIL = 9
            USER_TRACK = 10
            ''' <summary>
            ''' Set by hand to 11 after USER_TRACK, so the earlier members keep their numbers.
            ''' </summary>
            ABBR_SERCHKEY = 11      'V2.1.0.0 GUI取込検索キー対応
        End Enum

        ''' <summary>
        ''' チェック時エラーコード定数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EChkErrorCode
            ''' <summary>
            ''' NONE is 0, which is also the value of an unassigned field of this type, and means
            ''' the check found no error.
            ''' </summary>
            NONE = 0
            NECESSARY = 1
            MAX_LENGTH = 2
            ALPHABET_OR_NUM = 3
            ASCII = 4
            YEN_ZERO = 5
            PROHIBITION = 6
            NUMERIC = 7
            RANGE = 8
            IP_FORMAT = 9
        End Enum

        ''' <summary>
        ''' ファイルエラーコード定数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EFileErrorCode
            [NONE] = 0
            FILE_USE = 1
            OTHER = 2
        End Enum

        ''' <summary>
        ''' 送信種別定数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EAbbrSendMode
            EMAIL = 0
            FAX = 1
            IFAX = 2
        End Enum

    End Class
End Namespace
