' Defines the shared enumerations nested in CEnumDefine: units, market areas, send modes, edit
' states, send groups, target models, authentication server kinds, fax market codes, numeric
' setting kinds and server group connection modes. No member sets an explicit value, so each
' constant is numbered from 0 in declaration order. Inserting or reordering members shifts every
' later value, which changes any value stored or compared as a number. XmlSerializer writes enum
' values by name, so renaming a member also changes serialized data.
Option Strict On

Namespace Common


    Public Class CEnumDefine
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        Public Enum FoolsCapType
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            ''' <summary>
            ''' Fls1 to Fls6 take 0 to 5, so None is 6.
            ''' </summary>
            None
        End Enum

        Public Enum MarketAreaType
            Japan
            NorthAmerica
            Europe
        End Enum

        ''' <summary>
        ''' Japan, NorthAmerica and Europe keep the same names and the values 0 to 2 that they have
        ''' in MarketAreaType, so a numeric conversion between the two enums keeps those three.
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
            ''' <summary>
            ''' None follows nine members, so its value is 9, not 0, and a SendModeType left at its
            ''' default is Email.
            ''' </summary>
            None
            NotRegistered
            BoxBody
            BoxFiery
            SipFax
            IPAddressFax
            WebDav
        End Enum

        ''' <summary>
        ''' Several groups of states share this one enum, so every constant has its own value:
        ''' Modified is 0, and NotEdited, right after OnErrorDuplicate, is 7. An EEditFlag left at
        ''' its default is Modified, not None.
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
            ' The states that V716's own Address, UserAuth, Box and COperationLevel classes test in
            ' their Is* functions.
            Edited
            EditEnableScanSetting
            Deletes
            NewDelete
            Regist
            AddRegistered
            AddEdited
            FirstError
            AutoError
            Remove
            RegistFailed
            RemoveFailed
            Added
            Updated
            ErrorDetected
            ErrorUnknownObject
            Entry
            Entried
            Err_Entry
            Err_NotEntry
            ReadError
            WriteError
            CheckError
            SetError
            NoChange
            ErrorRegist
            ErrorModify
            DeleteError
            RegisterError
            ' The states that plug-in 039's address clear (Utility.CAddressSetting) sets: not to be sent, to be written.
            None
            Insert
            Update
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
            ''' The codes run in alphabetical order from 0, so AR is 0, and adding a code mid-list
            ''' renumbers every code after it.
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

        Public Enum ServerGroupConnectSettingType
            RoundRobinEnable
            RoundRobinDisable
        End Enum
    End Class

End Namespace
