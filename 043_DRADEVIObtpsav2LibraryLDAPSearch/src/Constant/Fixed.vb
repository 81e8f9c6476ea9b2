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
        End Enum

        Enum SEARCH_FILTER_MODE
            CONTAINS
            [SAME]
            FIRST
            LAST
        End Enum

        Public Shared Attributes As Parameter.Attributes

        Public Shared ProviderAuthentication As Parameter.ProviderAuthentication

    End Class
End Namespace
