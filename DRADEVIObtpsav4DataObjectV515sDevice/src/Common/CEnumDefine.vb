Namespace Common
    ''' <summary>
    ''' Holds the enums shared by the device objects. No member has an explicit value, so each enum
    ''' numbers from 0 in declaration order, and inserting or reordering members renumbers those
    ''' after them. XmlSerializer writes enum names, so renaming a member changes the XML.
    ''' FaxMarketAreaType is in code order, so a new code placed alphabetically shifts every later
    ''' value.
    ''' </summary>
    Public Class CEnumDefine
        ''' <summary>
        ''' 認証時に使用するサーバのタイプです。
        ''' </summary>
        Public Enum AuthServerType
            ''' <summary>
            ''' Active Directory
            ''' </summary>
            ActiveDirectory
            ''' <summary>
            ''' NTLM
            ''' </summary>
            Ntlm
            ''' <summary>
            ''' NTLMv2
            ''' </summary>
            Ntlmv2
            ''' <summary>
            ''' Nds
            ''' </summary>
            Nds
            ''' <summary>
            ''' Ldap
            ''' </summary>
            Ldap
            ''' <summary>
            ''' NDS over TCP IP
            ''' </summary>
            NdsOverTcpIp
        End Enum

        ''' <summary>
        ''' 国・地域判断タイプです。
        ''' </summary>
        Public Enum FaxMarketAreaType
            ''' <summary>
            ''' Argentina
            ''' </summary>
            AR
            ''' <summary>
            ''' Austria
            ''' </summary>
            AT
            ''' <summary>
            ''' Australia
            ''' </summary>
            AU
            ''' <summary>
            ''' Belgium
            ''' </summary>
            BE
            ''' <summary>
            ''' Brazil
            ''' </summary>
            BR
            ''' <summary>
            ''' Canada
            ''' </summary>
            CA
            ''' <summary>
            ''' Switzerland
            ''' </summary>
            CH
            ''' <summary>
            ''' China
            ''' </summary>
            CN
            ''' <summary>
            ''' Germany
            ''' </summary>
            DE
            ''' <summary>
            ''' Denmark
            ''' </summary>
            DK
            ''' <summary>
            ''' Spain
            ''' </summary>
            ES
            ''' <summary>
            ''' Europe General
            ''' </summary>
            EU
            ''' <summary>
            ''' Finland
            ''' </summary>
            FI
            ''' <summary>
            ''' France
            ''' </summary>
            FR
            ''' <summary>
            ''' United Kingdom
            ''' </summary>
            GB
            ''' <summary>
            ''' Hong Kong
            ''' </summary>
            HK
            ''' <summary>
            ''' Ireland
            ''' </summary>
            IE
            ''' <summary>
            ''' Italy
            ''' </summary>
            IT
            ''' <summary>
            ''' Japan
            ''' </summary>
            JP
            ''' <summary>
            ''' South Korea
            ''' </summary>
            KR
            ''' <summary>
            ''' Malaysia
            ''' </summary>
            MY
            ''' <summary>
            ''' Netherlands
            ''' </summary>
            NL
            ''' <summary>
            ''' Norway
            ''' </summary>
            NO
            ''' <summary>
            ''' New Zealand
            ''' </summary>
            NZ
            ''' <summary>
            ''' Other Country
            ''' </summary>
            OT
            ''' <summary>
            ''' Philippines
            ''' </summary>
            PH
            ''' <summary>
            ''' Poland
            ''' </summary>
            PL
            ''' <summary>
            ''' Portugal
            ''' </summary>
            PT
            ''' <summary>
            ''' Russia
            ''' </summary>
            RU
            ''' <summary>
            ''' Saudi Arabia
            ''' </summary>
            SA
            ''' <summary>
            ''' Sweden
            ''' </summary>
            SE
            ''' <summary>
            ''' Singapore
            ''' </summary>
            SG
            ''' <summary>
            ''' Taiwan
            ''' </summary>
            TW
            ''' <summary>
            ''' United States of America
            ''' </summary>
            US
            ''' <summary>
            ''' Vietnam
            ''' </summary>
            VN
            ''' <summary>
            ''' South Africa
            ''' </summary>
            ZA
        End Enum

        ''' <summary>
        ''' None follows the six Fls members, so its value is 6.
        ''' </summary>
        Public Enum FoolsCapType
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            ''' <summary>
            ''' None type is the sign which does once by DeviceService or Application,
            ''' and original size scan is set.
            ''' </summary>
            None
        End Enum

        ''' <summary>
        ''' Modified is 0, so an unset field of this type reads as Modified.
        ''' </summary>
        Public Enum EEditFlag
            ''' <summary>
            ''' Modify already registered information
            ''' </summary>
            Modified
            ''' <summary>
            ''' Register new information
            ''' </summary>
            Appended
            ''' <summary>
            ''' Delete already registered information
            ''' </summary>
            Deleted
            ''' <summary>
            ''' Already registered information
            ''' </summary>
            Registered
            ''' <summary>
            ''' Not register information
            ''' </summary>
            NotRegistered
            ''' <summary>
            ''' On error while register information
            ''' </summary>
            OnError
            ''' <summary>
            ''' On error while register information (already information registered)
            ''' </summary>
            OnErrorDuplicate
        End Enum

        ''' <summary>
        ''' Japan, NorthAmerica and Europe are 0, 1 and 2 here and in MarketAreaType2, so converting
        ''' between the two by number keeps them. Others1 to Others5 exist only in MarketAreaType2.
        ''' </summary>
        Public Enum MarketAreaType
            Japan
            NorthAmerica
            Europe
        End Enum

        Public Enum MarketAreaType2
            Japan
            NorthAmerica
            Europe
            Others1
            Others2
            Others3
            Others4
            Others5
        End Enum

        ''' <summary>
        ''' FrameErase is 0, the value of an unset field of this type.
        ''' </summary>
        Public Enum NumericType
            FrameErase
            CenterErase
            PaperSize
            StampOverlay
        End Enum

        ''' <summary>
        ''' Scan is 0, so an unset field reads as Scan, not DoNotCare.
        ''' </summary>
        Public Enum SendGroupType
            Scan
            Fax
            DoNotCare
        End Enum

        ''' <summary>
        ''' None is 9 and NotRegistered is 10. Members added after WebDav leave existing values
        ''' unchanged; members inserted earlier renumber everything after them.
        ''' </summary>
        Public Enum SendModeType
            Email
            Ftp
            Smb
            Fax
            Box
            Ifax
            Abbr
            GroupAbbr
            UniversalSend
            None
            NotRegistered
            BoxBody
            BoxFiery
            ''' <summary>
            ''' Sip Fax (HK New Method)
            ''' </summary>
            SipFax
            IPAddressFax
            WebDav
        End Enum

        ''' <summary>
        ''' Monochrome is 0, so an unset field of this type reads as Monochrome.
        ''' </summary>
        Public Enum TargetModelType
            Monochrome
            Color
        End Enum

        ''' <summary>
        ''' Metric is 0, the value of an unset field of this type.
        ''' </summary>
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum
    End Class
End Namespace
