Namespace Constant
    ''' <summary>
    ''' The enumerations of the V4.0 LDAP import that its callers name: the registry hive of the
    ''' server list, the import item and limit, the result status and list selection, and the keys
    ''' of the hashtables each imported record is handed back in.
    ''' </summary>
    Public Class Fixed

        ''' <summary>The registry hive that holds the saved LDAP server list.</summary>
        Public Enum ERegistryHKEYPlace
            CurrentUSER = 0
        End Enum

        ''' <summary>What is imported.</summary>
        Public Enum EImportItem
            ''' <summary>Address-book entries.</summary>
            ENTRY = 0
            Track = 1
            User = 2
        End Enum

        ''' <summary>How the number of records is limited.</summary>
        Public Enum ELimit
            ''' <summary>The user places the records from the first free row or from the selected row.</summary>
            LIST = 0
            ''' <summary>At most LimitMaxRowCount records.</summary>
            Limited = 1
        End Enum

        ''' <summary>Where the records of a LIST import are placed.</summary>
        Public Enum ELimitListSelect
            ''' <summary>From the first row.</summary>
            ListSelectNO = 0
            ''' <summary>From the row the caller selected.</summary>
            ListSelectYES = 1
        End Enum

        ''' <summary>How the import ended.</summary>
        Public Enum EStatus
            Failed = 0
            Completed = 1
            Canceled = 2
        End Enum

        ''' <summary>The keys of an address-book entry.</summary>
        Public Enum EAbbrKey
            DESTINATION_NAME
            DESTINATION_REGIST_TYPE
            SEARCH_KEY
            EMAIL_DESTINATION
            CERTIFICATE
            CERTIFICATE_SIZE
            CERTIFICATE_TYPE
            DESTINATION
            DESTINATION_INTERNET_FAX
        End Enum

        ''' <summary>The keys of a user.</summary>
        Public Enum EUserKey
            UserName
            Password
            Address
            TrackName
        End Enum

        ''' <summary>The keys of an account track.</summary>
        Public Enum ETrackKey
            TrackName
            TrackPassword
            TrackInfo
        End Enum

    End Class
End Namespace
