Namespace DataCheck

''' <summary>
''' The validator's constants under the name that the resource utility and the imports give them
''' (DataCheck.Fixed); they stand in BulkMaintenance.Fixed, the name the checks use.
''' </summary>
Public Class Fixed
    Inherits BulkMaintenance.Fixed
End Class

End Namespace

''' <summary>
''' Constants of the validator: the error kinds of a checked value, and the setting categories
''' and their items that ErrorListItem records (this plug-in checks users, tracks and address
''' entries only, so the category items hold no members).
''' </summary>
Public Class Fixed

    ''' <summary>
    ''' Error kinds in the order of the device plug-ins' validators (Duplicat is 12).
    ''' </summary>
    Public Enum ERR_STATUS
        Necessary = 0
        MinLength
        MaxLength
        MinValue
        MaxValue
        Type
        Numeric
        EnumValue
        FormatPattern
        System
        TRACK_NAME_WORD
        USER_NAME_WORD
        Duplicat
    End Enum

    Public Enum CATEGORY
        SYSTEM = 0
    End Enum
    Public Enum PROGRAM_KEY : None : End Enum
    Public Enum SYSTEM : None : End Enum
    Public Enum ADMIN : None : End Enum
    Public Enum DATE_TIME : None : End Enum
    Public Enum SCAN : None : End Enum
    Public Enum FAX : None : End Enum
    Public Enum POWER : None : End Enum
    Public Enum WEEKLY_TIMER : None : End Enum
    Public Enum WORKING_DAY_SETTING : None : End Enum
    Public Enum MAIL_SEND : None : End Enum
    Public Enum NTP : None : End Enum
    Public Enum TCPIP_GENERAL : None : End Enum
    Public Enum TCPIP_GENERAL_IPV6 : None : End Enum
    Public Enum TCPIP_GENERAL_IPSEC : None : End Enum
    Public Enum ROW_PORT : None : End Enum
    Public Enum FILTERING : None : End Enum
    Public Enum NETWARE : None : End Enum
    Public Enum IPP : None : End Enum
    Public Enum FTP_CLIENT : None : End Enum
    Public Enum SNMP : None : End Enum
    Public Enum WINDOWS_NETWORK : None : End Enum
    Public Enum APPLE_TALK : None : End Enum
    Public Enum LDAP : None : End Enum
    Public Enum MAIL_RECEIVE : None : End Enum
    Public Enum BONJOUR : None : End Enum
    Public Enum TCP_SOCKET : None : End Enum
    Public Enum NETWORK_FAX_DETAIL : None : End Enum
    Public Enum NETWORK_FAX : None : End Enum
    Public Enum REFER_LICENCE : None : End Enum
    Public Enum SMIME : None : End Enum
    Public Enum MAIL_RECEIVE_SMTP : None : End Enum

End Class
