' Defines the sequence class's event handler signatures, its status, network-kind and SDK error
' enumerations, and one card-type normalisation step. UpdateCardTypeForMnvZeus5th edits
' m_targetDevice.DeviceDataB02 in place and replaces the card type value "ExtraCardType_143" with
' "Multiple". It does this first in the device-wide card authentication setting and then in each
' user's auth data. A failure in the device-wide step is ignored and the user step still runs.
' Only a failure while walking the users makes the function return False.
Imports BT.App.API.Sdk.Constant
Imports DRADEVIO.bt.psa.v4.Constant
Imports DRADEVIO.bt.psa.v4.Constant.EObjectCode
Imports DRADEVIO.bt.psa.v4.DataObjectV32.Device.AddressBook
Imports DRADEVIO.bt.psa.v4.SdkLibV62.v10000

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' 状况更新通志
        ''' </summary>
        ''' <param name="sStatus">状况文字列</param>
        ''' <remarks></remarks>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        ''' <summary>
        ''' Progress notifications carry the host address along with a Double value, so one handler
        ''' can tell apart progress reported for different devices.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

        ''' <summary>
        ''' The explicit values rank from Full (0) to Unknown (3), so code that compares or stores
        ''' the integer keeps its meaning if the member lines are reordered.
        ''' </summary>
        Protected Enum EAuditLogStatus As Integer
            Full = 0
            NearFull = 1
            Normal = 2
            Unknown = 3
        End Enum

        ''' <summary>
        ''' Each network kind is pinned to an explicit integer from 0 to 25, so reordering or
        ''' inserting lines in the source does not change the stored numbers.
        ''' </summary>
        Protected Enum ENetworkKind As Integer
            Snmp = 0
            TcpipGeneral = 1
            Lpr = 2
            RawPort = 3
            Ipp = 4
            Ftpd = 5
            FtpClient = 6
            Http = 7
            MailSend = 8
            MailReceive = 9
            Slp = 10
            Ldap = 11
            Ssl = 12
            OpenApi = 13
            Filtering = 14
            Ntp = 15
            NetWare = 16
            AppleTalk = 17
            WindowsNetwork = 18
            TcpSocket = 19
            Bonjour = 20
            MailReceiveSmtp = 21
            Smime = 22
            WebDav = 23
            WebService = 24
            SingleSignOn = 25
        End Enum

        ''' <summary>
        ''' Each status code has a fixed value, from NO_ERROR = 0 to OpenApiServerAuthenticationError = 77. Give a new code
        ''' an unused number instead of renumbering existing ones.
        ''' </summary>
        Public Enum ESDKLIBERROR As Integer
            ''' <summary>
            ''' NO_ERROR is 0, which is the Integer default, so an ESDKLIBERROR variable that was
            ''' never assigned reads as NO_ERROR.
            ''' </summary>
            NO_ERROR = 0
            CONNECT = 1
            LOGIN = 2
            BOX_CHANGE_OWNER = 3
            GET_SUPPORTFUNCTION = 4
            GETABBR = 5
            GETGROUP = 6
            GETPROGRAM = 7
            GETSCANSETTING = 8
            GETFILESAMP = 9
            GETHEADERFOTTER = 10
            GETCONFIG = 11
            GETAUTH = 12
            GETAUTH_CAPA = 13
            GETAUTH_USER = 14
            GETAUTH_USERAUTHDATA = 15
            GETAUTH_DEVICESETTING = 16
            GETAUTH_USER_COUNTER = 17
            GETAUTH_TRACK = 18
            GETAUTH_TRACK_COUNTER = 19
            GET_BOX_CONFIG = 20
            GET_DATETIME = 21
            GET_OPTION = 22
            GET_COUNTER_TOTAL = 23
            GET_COUNTER_SIZE = 24
            GET_OPENAPI_VERSION = 25
            GET_OPERATION_LEVEL = 26
            GET_SECURITY = 27
            GET_POWER = 28
            GET_WEEKLYTIMER = 29
            GET_WORKINGDAY = 30
            GET_REFERLICENCESETTING = 31
            GET_NETWORKSETTING = 32
            GET_BOX = 33
            GET_ANDROIDPANEL = 34
            GET_COMMONPAPERHANDLING = 35
            REGIST_ABBR = 36
            REGIST_GROUPABBR = 37
            REGIST_PROGRAMKEY = 38
            REGIST_SCANSETTING = 39
            SET_AUTHSETTING = 40
            SET_AUTHDEVICESETTING = 41
            SET_USERAUTH = 42
            SET_USERAUTH_COUNTER = 43
            SET_USERAUTH_COUNTER_CLEAR = 44
            SET_USERAUTH_DATA = 45
            DELETE_USERAUTH_DATA = 46
            SET_TRACK = 47
            SET_TRACK_COUNTER = 48
            SET_TRACK_COUNTER_CLEAR = 49
            SET_DATETIME = 50
            SET_PERMANENTFAX = 51
            SET_REFERLICENCESETTING = 52
            DEVICE_CINFIG_CONFLICT = 53
            DELETE_ABBR = 54
            DELETE_GROUP_ABBR = 55
            DELETE_PROGRAMKEY = 56
            DELETE_USER = 57
            DELETE_TRACK = 58
            CONFLICT_AUTHDATA = 59
            CONFLICT_AUTHSERVER = 60
            CONFLICT_AUTHMODE_CHANGE = 61
            CONFLICT_SECURITY_MODE = 62
            CONFLICT_MARKETAREA = 63
            CHANGE_BOX_OWNER = 64
            CREATE_BOX_PUBLIC = 65
            CREATE_BOX_PRIVATE = 66
            SAVE_BACKUP_ERROR = 67
            USER_CANCEL = 68
            DEVICE_LOCK = 69
            NOT_SUPPORT_DEVICE = 70
            GET_UBIQUITOUSPRINTSETTING = 71
            UNKNOWN = 72
            ' The OpenAPI server's failures that plug-in 170's auth restore wizard tells apart (no log button for them).
            OpenApiServerCommunicationError = 73
            OpenApiServerSslError = 74
            OpenApiServerSslInvalidDate = 75
            OpenApiServerSslCertificateError = 76
            OpenApiServerAuthenticationError = 77
        End Enum

        ''' <summary>
        ''' The two box deletion options are fixed at 0 and 1 and are passed as plain integers where
        ''' the enum is converted.
        ''' </summary>
        Public Enum EUserBoxDeleteOption As Integer
            E_Public = 0
            E_Delete = 1
        End Enum

        ''' <summary>
        ''' MNV-Zeus5thの為
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean

            ' This Try covers the whole property chain, so a Nothing anywhere along it is
            ' swallowed and the users are still processed below.
            Try
                ' Only the exact value "ExtraCardType_143" is rewritten, and any other card type,
                ' Nothing included, is left as it is.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception

            End Try

            Try
                ' Any exception here, for example from a missing UserCollection, returns False,
                ' and users already changed before the failure keep their new value.
                For Each userInfo As DataObjectV62.Device.UserAuth.CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection

                    ' Users without auth data have no card type to rewrite, so they are skipped
                    ' instead of throwing.
                    If userInfo.UserAuthData Is Nothing Then Continue For

                    If userInfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userInfo.UserAuthData.CardType = "Multiple"
                    End If

                Next
            Catch ex As Exception
                Return False
            End Try

            ' True is returned even when the device-wide step above failed silently, because only
            ' the user loop decides the result.
            Return True
        End Function

    End Class
End Namespace
