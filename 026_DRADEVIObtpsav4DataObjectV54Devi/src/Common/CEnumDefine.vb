' Collects the option enumerations used by the data objects inside one class, so they are named as
' CEnumDefine.UnitType and so on. Only EEditFlag.Modified is given a value, the 0 it would get
' anyway, so every member's number is its position from 0 and an unset variable holds each type's
' first member.
Namespace Common
    Public Class CEnumDefine
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        Public Enum NumericType
            FrameErase
            CenterErase
            PaperSize
            StampOverlay
        End Enum

        ''' <summary>
        ''' Email is 0 and WebDav is 15; None (9) and NotRegistered (10) sit mid-list, so inserting
        ''' a member above them changes their numbers.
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
            SipFax
            IPAddressFax
            WebDav
        End Enum

        Public Enum SendGroupType
            Scan
            Fax
            DoNotCare
        End Enum

        Public Enum EEditFlag
            Modified = 0
            Appended
            Deleted
            Registered
            NotRegistered
            OnError
            OnErrorDuplicate
        End Enum

        Public Enum AuthServerType
            ActiveDirectory
            Ntlm
            Ntlmv2
            Nds
            Ldap
            NdsOverTcpIp
        End Enum

        Public Enum MarketAreaType
            Japan
            NorthAmerica
            Europe
        End Enum

        ''' <summary>
        ''' The first three members keep MarketAreaType's numbers 0 to 2, so converting through an
        ''' integer maps them onto each other.
        ''' </summary>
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

        Public Enum TargetModelType
            Monochrome
            Color
        End Enum

        ''' <summary>
        ''' Thirty-six codes in alphabetical order, AR = 0 through ZA = 35.
        ''' </summary>
        Public Enum FaxMarketAreaType
            AR
            AT
            AU
            BE
            BR
            CA
            CH
            CN
            DE
            DK
            ES
            EU
            FI
            FR
            GB
            HK
            IE
            IT
            JP
            KR
            MY
            NL
            NO
            NZ
            OT
            PH
            PL
            PT
            RU
            SA
            SE
            SG
            TW
            US
            VN
            ZA
        End Enum

        Public Enum FoolsCapType
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            ''' <summary>
            ''' None is last, with the value 6, so the default of this type is Fls1, not None.
            ''' </summary>
            None
        End Enum

    End Class
End Namespace
