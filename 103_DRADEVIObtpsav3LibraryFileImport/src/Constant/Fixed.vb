' Defines the integer-backed enumerations for the import library: internal codes for send modes,
' check errors, file errors and item indices in FFixed, and the public file-class, import-target,
' limit and status values in Fixed that callers read and set on requests and results.
Namespace Constant

    Friend Class FFixed

        Friend Enum EAbbrSendMode As Integer
            EMAIL = 0
            FAX = 1
            IFAX = 2
        End Enum

        ''' <summary>
        ''' NONE = 0 is the no-error value, and a field of this type that was never assigned also
        ''' reads as NONE.
        ''' </summary>
        Friend Enum EChkErrorCode As Integer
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

        Friend Enum EFileErrorCode As Integer
            NONE = 0
            FILE_USE = 1
            OTHER = 2
        End Enum

        Friend Enum EItems As Integer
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
            ABBR_SERCHKEY = 11
        End Enum

    End Class

    Public Class Fixed

        Public Enum EFileClass As Integer
            NONE = 0
            BIN = 1
            TEXT = 2
            CSV = 3
            LDIF = 4
            STRUCTURED_TEXT = 5
        End Enum

        ''' <summary>
        ''' An unassigned field of this type reads as ABBR, because ABBR is 0.
        ''' </summary>
        Public Enum EImportItem As Integer
            ABBR = 0
            TRACK = 1
            USER = 2
        End Enum

        Public Enum ELimit As Integer
            LIST_SELECT = 0
            LIMIT_YES = 1
            LIMIT_NO = 2
        End Enum

        Public Enum ELimitListSelect As Integer
            START_ROW = 0
            SELECT_ROW = 1
        End Enum

        ''' <summary>
        ''' A fresh result reads NONE (0), which is distinct from OK (1). The v2-to-v3 conversion
        ''' maps members by name, so these numbers need not match those in the v2 enum.
        ''' </summary>
        Public Enum EStatus As Integer
            NONE = 0
            OK = 1
            CANCEL = 2
            ERROR_FILE_USE = 3
            ERROR_FILE_EMPTY = 4
            ERROR_FILE_TARGET_NOTHING = 5
            ERROR_FILE_FORMAT = 6
            ERROR_FILE_SELECT = 7
            ERROR_UNMATCH_PASSWORD = 8
            ERROR_UNSUPPORTED_FILE_FORMAT = 9
        End Enum

    End Class

End Namespace
