Namespace Constant
    Friend Class FFixed
        Friend Shared ProviderProtocol As Parameter.ProviderProtocol
    End Class

    '+--------------------------------------------------------------------------------------
    ' Class Name: Fixed
    ' Function: Fixed Value
    ' Create Date: Sep/14/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class Fixed
        Enum ERegistryHKEYPlace
            CURRENT_USER = 0
            LOCAL_MACHINE = 1
        End Enum

        Enum ESearchStatus
            OK
            ERROR_NO_DATA
            ERROR_NO_SERVER
            ERROR_ATTESTATION
            ERROR_NO_OBJECT
            ERROR_OTHER
            ' The names that 112's search forms read; the last four are never returned here.
            SUCCESS = OK
            NONE = OK
            NO_DATA = ERROR_NO_DATA
            ErrZeroHits = ERROR_NO_DATA
            ERR_CONNECT = ERROR_NO_SERVER
            ErrConnection = ERROR_NO_SERVER
            ERR_MAX_SEARCH_SIZE_OVER = 6
            ERR_SEARCH_TIME_LIMIT_EXCEEDINT = 7
            ErrToManyHits = 8
            ErrToManyItemSelect = 9
        End Enum

        Enum SEARCH_FILTER_MODE
            CONTAINS
            [SAME]
            FIRST
            LAST
            ' The names that 112's search forms pass. SPACE_DATA goes with an empty value, which
            ' GetItemFilter turns into a presence test whatever the mode.
            FULLMATCH = [SAME]
            PARTIALMATCH_LEFT = FIRST
            PARTIALMATCH_RIGHT = LAST
            PARTIALMATCH_BOTH = CONTAINS
            SPACE_DATA = CONTAINS
        End Enum

        Public Shared Attributes As Parameter.Attributes

        Public Shared ProviderAuthentication As Parameter.ProviderAuthentication

    End Class
End Namespace
