' Holds one error-list entry: an error status, a pattern detail string, an integer position, a
' program key and a category, one enum-typed field for each settings area, and a list of duplicate
' items. Each property stores and returns its field as given, with no checks, and no property
' changes any other field. Fields that are never set keep their defaults: the zero value of their
' enum, Nothing for ErrorFormatPatternValue, and 0 for ErrorArrayPoint. ErrorDuplicateItem starts
' as a new empty ArrayList for each instance.
Imports System

Namespace DataCheck

''' <summary>
''' ErrolListItem.vb   
''' CimportBook2 Error List Class
''' </summary>
Public Class ErrorListItem

    ''' <summary>
    ''' Uses the same ERR_STATUS enum that CommonCheck writes into CDefineItem.ErrorStatus, so a
    ''' status read from a definition item can be copied here directly.
    ''' </summary>
    Private myErrorStatus As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS
    ''' <summary>
    ''' Stays Nothing until set, unlike CDefineItem's pattern value, which DoCheck resets to "".
    ''' </summary>
    Private myErrorFormatPatternValue As String
    ''' <summary>
    ''' Defaults to 0, and any Integer, including a negative one, is stored without a range check.
    ''' </summary>
    Private myErrorArrayPoint As Integer

    ''' <summary>
    ''' Program key and category of the entry; they are independent of the per-area fields below and
    ''' are not derived from them.
    ''' </summary>
    Private myErrorItem_PROGRAM_KEY As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.PROGRAM_KEY
    Private myErrorCatecory As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.CATEGORY

    ''' <summary>
    ''' Each of these fields holds a member of the Fixed enum of the same name; nothing here ties
    ''' them to ErrorCatecory, so several can be set at once, and an unset one reads as its enum's
    ''' zero value.
    ''' </summary>
    Private myErrorItem_SYSTEM As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SYSTEM
    Private myErrorItem_ADMIN As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ADMIN
    Private myErrorItem_DATE_TIME As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.DATE_TIME
    Private myErrorItem_SCAN As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SCAN
    Private myErrorItem_FAX As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FAX
    Private myErrorItem_POWER As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.POWER
    Private myErrorItem_WEEKLY_TIMER As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WEEKLY_TIMER
    Private myErrorItem_WORKING_DAY_SETTING As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WORKING_DAY_SETTING
    Private myErrorItem_MAIL_SEND As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_SEND
    Private myErrorItem_NTP As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NTP

    ''' <summary>
    ''' Network-related area fields follow the same rule: stored as given and independent of each
    ''' other.
    ''' </summary>
    Private myErrorItem_TCPIP_GENERAL As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL
    Private myErrorItem_TCPIP_GENERAL_IPV6 As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPV6
    Private myErrorItem_TCPIP_GENERAL_IPSEC As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPSEC
    Private myErrorItem_ROW_PORT As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ROW_PORT
    Private myErrorItem_FILTERING As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FILTERING
    Private myErrorItem_NETWARE As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWARE
    Private myErrorItem_IPP As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.IPP
    Private myErrorItem_FTP_CLIENT As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FTP_CLIENT
    Private myErrorItem_SNMP As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SNMP
    Private myErrorItem_WINDOWS_NETWORK As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WINDOWS_NETWORK
    Private myErrorItem_APPLE_TALK As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.APPLE_TALK
    Private myErrorItem_LDAP As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.LDAP
    Private myErrorItem_MAIL_RECEIVE As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE
    Private myErrorItem_BONJOUR As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.BONJOUR
    Private myErrorItem_TCP_SOCKET As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCP_SOCKET

    '2008.01.09 FAX機能対応
    Private myErrorItem_NETWORK_FAX_DETAIL As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX_DETAIL
    ''' <summary>
    ''' Same pattern as the other area fields: one enum value each, with no link to ErrorCatecory.
    ''' </summary>
    Private myErrorItem_NETWORK_FAX As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX
    Private myErrorItem_REFER_LICENCE As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.REFER_LICENCE

    '2009.10.02 Mail Send Spec
    Private myErrorItem_SMIME As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SMIME


    ''' <summary>
    ''' Area field of the same kind as the others, with no default beyond its enum's zero value.
    ''' </summary>
    Private myErrorItem_MAIL_RECEIVE_SMTP As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE_SMTP

    ''' <summary>
    ''' The initializer runs for each instance, so entries never share a duplicate list unless a
    ''' caller assigns the same list to several of them.
    ''' </summary>
    Private myErrorDuplicateItem As New ArrayList

    ''' <summary>
    ''' Has no body, but the field initializer above still gives every new entry an empty duplicate
    ''' list.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A Visual Basic enum property accepts any value of the underlying type, so a status outside
    ''' the declared members is stored without error.
    ''' </summary>
    Public Property ErrorStatus() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ERR_STATUS)
            myErrorStatus = value
        End Set
        Get
            Return myErrorStatus
        End Get
    End Property

    ''' <summary>
    ''' Accepts Nothing as well as "", and callers comparing with "" should keep in mind that an
    ''' entry never given a pattern value holds Nothing.
    ''' </summary>
    Public Property ErrorFormatPatternValue() As String
        Set(ByVal value As String)
            myErrorFormatPatternValue = value
        End Set
        Get
            Return myErrorFormatPatternValue
        End Get
    End Property

    ''' <summary>
    ''' Stored exactly as given, without checking it against any array length.
    ''' </summary>
    Public Property ErrorArrayPoint() As Integer
        Set(ByVal value As Integer)
            myErrorArrayPoint = value
        End Set
        Get
            Return myErrorArrayPoint
        End Get
    End Property

    ''' <summary>
    ''' Setting this does not change ErrorCatecory or any area field.
    ''' </summary>
    Public Property ErrorItem_PROGRAM_KEY() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.PROGRAM_KEY
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.PROGRAM_KEY)
            myErrorItem_PROGRAM_KEY = value
        End Set
        Get
            Return myErrorItem_PROGRAM_KEY
        End Get
    End Property

    ''' <summary>
    ''' Setting the category does not clear or check the per-area fields; any of them may still hold
    ''' an earlier value.
    ''' </summary>
    Public Property ErrorCatecory() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.CATEGORY
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.CATEGORY)
            myErrorCatecory = value
        End Set
        Get
            Return myErrorCatecory
        End Get
    End Property

    ''' <summary>
    ''' Like every area property, the setter writes only its own field and leaves ErrorCatecory as
    ''' it is.
    ''' </summary>
    Public Property ErrorItem_SYSTEM() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SYSTEM
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SYSTEM)
            myErrorItem_SYSTEM = value
        End Set
        Get
            Return myErrorItem_SYSTEM
        End Get
    End Property

    ''' <summary>
    ''' Stores the ADMIN value as given, with no check against the category.
    ''' </summary>
    Public Property ErrorItem_ADMIN() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ADMIN
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ADMIN)
            myErrorItem_ADMIN = value
        End Set
        Get
            Return myErrorItem_ADMIN
        End Get
    End Property

    ''' <summary>
    ''' Unset, this reads as the DATE_TIME enum's zero value, the same as for every other area.
    ''' </summary>
    Public Property ErrorItem_DATE_TIME() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.DATE_TIME
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.DATE_TIME)
            myErrorItem_DATE_TIME = value
        End Set
        Get
            Return myErrorItem_DATE_TIME
        End Get
    End Property
    ''' <summary>
    ''' Written independently of the other areas; setting SCAN does not clear FAX or any other
    ''' field.
    ''' </summary>
    Public Property ErrorItem_SCAN() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SCAN
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SCAN)
            myErrorItem_SCAN = value
        End Set
        Get
            Return myErrorItem_SCAN
        End Get
    End Property
    ''' <summary>
    ''' Stores the FAX value as given; it is separate from the NETWORK_FAX and NETWORK_FAX_DETAIL
    ''' fields further down.
    ''' </summary>
    Public Property ErrorItem_FAX() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FAX
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FAX)
            myErrorItem_FAX = value
        End Set
        Get
            Return myErrorItem_FAX
        End Get
    End Property
    ''' <summary>
    ''' Stores the POWER value with no range check on the enum.
    ''' </summary>
    Public Property ErrorItem_POWER() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.POWER
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.POWER)
            myErrorItem_POWER = value
        End Set
        Get
            Return myErrorItem_POWER
        End Get
    End Property
    ''' <summary>
    ''' Independent of WORKING_DAY_SETTING; each has its own field and setter.
    ''' </summary>
    Public Property ErrorItem_WEEKLY_TIMER() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WEEKLY_TIMER
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WEEKLY_TIMER)
            myErrorItem_WEEKLY_TIMER = value
        End Set
        Get
            Return myErrorItem_WEEKLY_TIMER
        End Get
    End Property
    ''' <summary>
    ''' Stores the value as given, with no link to WEEKLY_TIMER.
    ''' </summary>
    Public Property ErrorItem_WORKING_DAY_SETTING() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WORKING_DAY_SETTING
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WORKING_DAY_SETTING)
            myErrorItem_WORKING_DAY_SETTING = value
        End Set
        Get
            Return myErrorItem_WORKING_DAY_SETTING
        End Get
    End Property
    ''' <summary>
    ''' Separate from MAIL_RECEIVE, MAIL_RECEIVE_SMTP and SMIME; each holds its own enum value.
    ''' </summary>
    Public Property ErrorItem_MAIL_SEND() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_SEND
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_SEND)
            myErrorItem_MAIL_SEND = value
        End Set
        Get
            Return myErrorItem_MAIL_SEND
        End Get
    End Property
    ''' <summary>
    ''' Stores the NTP value as given.
    ''' </summary>
    Public Property ErrorItem_NTP() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NTP
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NTP)
            myErrorItem_NTP = value
        End Set
        Get
            Return myErrorItem_NTP
        End Get
    End Property
    ''' <summary>
    ''' One of three separate TCP/IP fields; setting it does not touch the IPV6 or IPSEC fields.
    ''' </summary>
    Public Property ErrorItem_TCPIP_GENERAL() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL)
            myErrorItem_TCPIP_GENERAL = value
        End Set
        Get
            Return myErrorItem_TCPIP_GENERAL
        End Get
    End Property
    ''' <summary>
    ''' Stores the IPV6 value independently of TCPIP_GENERAL.
    ''' </summary>
    Public Property ErrorItem_TCPIP_GENERAL_IPV6() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPV6
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPV6)
            myErrorItem_TCPIP_GENERAL_IPV6 = value
        End Set
        Get
            Return myErrorItem_TCPIP_GENERAL_IPV6
        End Get
    End Property
    ''' <summary>
    ''' Stores the IPSEC value independently of the other TCP/IP fields.
    ''' </summary>
    Public Property ErrorItem_TCPIP_GENERAL_IPSEC() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPSEC
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCPIP_GENERAL_IPSEC)
            myErrorItem_TCPIP_GENERAL_IPSEC = value
        End Set
        Get
            Return myErrorItem_TCPIP_GENERAL_IPSEC
        End Get
    End Property
    ''' <summary>
    ''' Stores the ROW_PORT value as given.
    ''' </summary>
    Public Property ErrorItem_ROW_PORT() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ROW_PORT
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.ROW_PORT)
            myErrorItem_ROW_PORT = value
        End Set
        Get
            Return myErrorItem_ROW_PORT
        End Get
    End Property

    ''' <summary>
    ''' Stores the FILTERING value as given.
    ''' </summary>
    Public Property ErrorItem_FILTERING() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FILTERING
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FILTERING)
            myErrorItem_FILTERING = value
        End Set
        Get
            Return myErrorItem_FILTERING
        End Get
    End Property

    ''' <summary>
    ''' Stores the NETWARE value with no check.
    ''' </summary>
    Public Property ErrorItem_NETWARE() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWARE
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWARE)
            myErrorItem_NETWARE = value
        End Set
        Get
            Return myErrorItem_NETWARE
        End Get
    End Property

    ''' <summary>
    ''' Stores the IPP value with no check.
    ''' </summary>
    Public Property ErrorItem_IPP() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.IPP
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.IPP)
            myErrorItem_IPP = value
        End Set
        Get
            Return myErrorItem_IPP
        End Get
    End Property

    ''' <summary>
    ''' Stores the FTP_CLIENT value with no check.
    ''' </summary>
    Public Property ErrorItem_FTP_CLIENT() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FTP_CLIENT
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.FTP_CLIENT)
            myErrorItem_FTP_CLIENT = value
        End Set
        Get
            Return myErrorItem_FTP_CLIENT
        End Get
    End Property

    ''' <summary>
    ''' Stores the SNMP value with no check.
    ''' </summary>
    Public Property ErrorItem_SNMP() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SNMP
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SNMP)
            myErrorItem_SNMP = value
        End Set
        Get
            Return myErrorItem_SNMP
        End Get
    End Property

    ''' <summary>
    ''' Stores the WINDOWS_NETWORK value with no check.
    ''' </summary>
    Public Property ErrorItem_WINDOWS_NETWORK() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WINDOWS_NETWORK
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.WINDOWS_NETWORK)
            myErrorItem_WINDOWS_NETWORK = value
        End Set
        Get
            Return myErrorItem_WINDOWS_NETWORK
        End Get
    End Property

    ''' <summary>
    ''' Stores the APPLE_TALK value with no check.
    ''' </summary>
    Public Property ErrorItem_APPLE_TALK() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.APPLE_TALK
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.APPLE_TALK)
            myErrorItem_APPLE_TALK = value
        End Set
        Get
            Return myErrorItem_APPLE_TALK
        End Get
    End Property

    ''' <summary>
    ''' Stores the LDAP value with no check.
    ''' </summary>
    Public Property ErrorItem_LDAP() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.LDAP
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.LDAP)
            myErrorItem_LDAP = value
        End Set
        Get
            Return myErrorItem_LDAP
        End Get
    End Property

    ''' <summary>
    ''' Separate from MAIL_RECEIVE_SMTP, which has its own field and property below.
    ''' </summary>
    Public Property ErrorItem_MAIL_RECEIVE() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE)
            myErrorItem_MAIL_RECEIVE = value
        End Set
        Get
            Return myErrorItem_MAIL_RECEIVE
        End Get
    End Property

    ''' <summary>
    ''' Stores the BONJOUR value with no check.
    ''' </summary>
    Public Property ErrorItem_BONJOUR() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.BONJOUR
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.BONJOUR)
            myErrorItem_BONJOUR = value
        End Set
        Get
            Return myErrorItem_BONJOUR
        End Get
    End Property

    ''' <summary>
    ''' Stores the TCP_SOCKET value with no check.
    ''' </summary>
    Public Property ErrorItem_TCP_SOCKET() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCP_SOCKET
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.TCP_SOCKET)
            myErrorItem_TCP_SOCKET = value
        End Set
        Get
            Return myErrorItem_TCP_SOCKET
        End Get
    End Property

    '2008.01.09 FAX機能対応
    Public Property ErrorItem_NETWORK_FAX_DETAIL() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX_DETAIL
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX_DETAIL)
            myErrorItem_NETWORK_FAX_DETAIL = value
        End Set
        Get
            Return myErrorItem_NETWORK_FAX_DETAIL
        End Get
    End Property

    ''' <summary>
    ''' Stores the NETWORK_FAX value independently of the detail field above.
    ''' </summary>
    Public Property ErrorItem_NETWORK_FAX() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.NETWORK_FAX)
            myErrorItem_NETWORK_FAX = value
        End Set
        Get
            Return myErrorItem_NETWORK_FAX
        End Get
    End Property

    ''' <summary>
    ''' Stores the REFER_LICENCE value as given.
    ''' </summary>
    Public Property ErrorItem_REFER_LICENCE() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.REFER_LICENCE
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.REFER_LICENCE)
            myErrorItem_REFER_LICENCE = value
        End Set
        Get
            Return myErrorItem_REFER_LICENCE
        End Get
    End Property
    ''' <summary>
    ''' Stores the SMIME value independently of MAIL_SEND.
    ''' </summary>
    Public Property ErrorItem_SMIME() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SMIME
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.SMIME)
            myErrorItem_SMIME = value
        End Set
        Get
            Return myErrorItem_SMIME
        End Get
    End Property

    ''' <summary>
    ''' Stores the MAIL_RECEIVE_SMTP value independently of MAIL_RECEIVE.
    ''' </summary>
    Public Property ErrorItem_MAIL_RECEIVE_SMTP() As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE_SMTP
        Set(ByVal value As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Fixed.MAIL_RECEIVE_SMTP)
            myErrorItem_MAIL_RECEIVE_SMTP = value
        End Set
        Get
            Return myErrorItem_MAIL_RECEIVE_SMTP
        End Get
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, not a copy, so items a caller adds go straight
    ''' into this entry; the setter can also replace the list with Nothing, after which callers must
    ''' check for Nothing before adding.
    ''' </summary>
    Public Property ErrorDuplicateItem() As ArrayList
        Set(ByVal value As ArrayList)
            myErrorDuplicateItem = value
        End Set
        Get
            Return myErrorDuplicateItem
        End Get
    End Property
End Class
End Namespace
