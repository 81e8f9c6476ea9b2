' Declares the shared enumerations, all nested in Common.CEnumDefine. They cover units, market
' areas, send modes, edit states, reference groups, authentication servers and related settings.
' Every enum except EReferGroupIndex numbers its members implicitly from 0 in declaration order.
' Adding or reordering a member therefore renumbers every later member.
Option Strict On

Namespace Common


    ''' <summary>
    ''' The class has no members of its own and serves only as a holder, so callers write
    ''' CEnumDefine.UnitType.Metric and so on.
    ''' </summary>
    Public Class CEnumDefine
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        ''' <summary>
        ''' None is last, with value 6. An uninitialised field of this type holds 0, which is Fls1
        ''' rather than None.
        ''' </summary>
        Public Enum FoolsCapType
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            None
        End Enum

        Public Enum MarketAreaType
            Japan
            NorthAmerica
            Europe
        End Enum

        ''' <summary>
        ''' The first three names share values 0 to 2 with MarketAreaType. A numeric cast between
        ''' the two enums therefore keeps Japan, NorthAmerica and Europe, and the Others values have
        ''' no counterpart.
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

        ''' <summary>
        ''' None is 9, not 0, so a default-initialised SendModeType is Email.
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
            ' The send mode V719's CAbbr and CProgramKey read from "IPFaxT38".
            IPFaxT38
        End Enum

        ''' <summary>
        ''' Modified is 0, so it is the value an unset EEditFlag field holds.
        ''' </summary>
        Public Enum EEditFlag
            Modified
            Appended
            Deleted
            Registered
            NotRegistered
            OnError
            OnErrorDuplicate
            ' The states that the packet filter's address ranges (AdminSetting.Network.Parameter.CAddressRange) use.
            NotEdited
            Creation
            Changed
            Acquired
            Getting
            Failure
            EmptyPacketFilterData
            ' The states that V719's own Address, UserAuth, Box and COperationLevel classes test in
            ' their Is* functions.
            Added
            Unchanged
            ImportError_Duplication
            ImportError_Incompatible
            Edited
            NetworkError
            ChildLost
            NewEntried
            DelteEntired
            EntryError
            DeleteError
            DuplicateEntry
            Undefined
            Modified_Error
            Registered_Error
            Replaced
            AddError
            ModifyError
            EditedRegistered
            EditedNotRegistered
            NotApplicable
            RegistrationError
            ErrorReadFromDevice
            ErrorWriteToDevice
        End Enum

        ''' <summary>
        ''' Indexes of the twenty reference groups of a user's reference licence (ReferGroupNo "1" .. "20").
        ''' </summary>
        Public Enum EReferGroupIndex
            ''' <summary>
            ''' Numbering starts at 1, so no member is 0, and a default-initialised field of this
            ''' type matches no named member.
            ''' </summary>
            Group1 = 1
            Group2 = 2
            Group3 = 3
            Group4 = 4
            Group5 = 5
            Group6 = 6
            Group7 = 7
            Group8 = 8
            Group9 = 9
            Group10 = 10
            Group11 = 11
            Group12 = 12
            Group13 = 13
            Group14 = 14
            Group15 = 15
            Group16 = 16
            Group17 = 17
            Group18 = 18
            Group19 = 19
            Group20 = 20
        End Enum

        '[20091126]Table  Version12.30
        Public Enum SendGroupType
            Scan
            Fax
            DoNotCare
        End Enum

        '[20100208]TargetModel i-ODPS S2
        Public Enum TargetModelType
            Monochrome
            Color
        End Enum

        '[20110511] AUTH SRVTYPE 暗号化認証 i-ODPS JB
        'FIGARO公式にあわせて.
        Public Enum AuthServerType
            ActiveDirectory
            Ntlm
            Ntlmv2
            Nds
            Ldap
            NdsOverTcpIp
        End Enum

        '20080724 INSERT
        Public Enum FaxMarketAreaType
            ''' <summary>
            ''' The 36 codes are in alphabetical order and numbered 0 to 35. Inserting a new code in
            ''' its alphabetical place shifts the number of every code after it.
            ''' </summary>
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

        Public Enum NumericType
            FrameErase
            CenterErase
            PaperSize
            StampOverlay
        End Enum

        ''' <summary>
        ''' RoundRobinEnable is 0 and is therefore the default.
        ''' </summary>
        Public Enum ServerGroupConnectSettingType
            RoundRobinEnable
            RoundRobinDisable
        End Enum
    End Class

End Namespace
