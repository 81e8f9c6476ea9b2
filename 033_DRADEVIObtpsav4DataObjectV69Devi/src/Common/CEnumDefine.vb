Namespace Common
''' <summary>
''' Holds only nested enums and has no members of its own, so callers name the enums through it, for
''' example CEnumDefine.UnitType.
''' </summary>
Public Class CEnumDefine
    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so inserting or reordering a
    ''' member shifts the number of every later one; here None is 6.
    ''' </summary>
    Enum FoolsCapType
        Fls1
        Fls2
        Fls3
        Fls4
        Fls5
        Fls6
        None
    End Enum

    Enum SendGroupType
        Scan
        Fax
        DoNotCare
    End Enum

    Enum SendModeType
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

    Enum EEditFlag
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
    End Enum

    Enum NumericType
        FrameErase
        CenterErase
        PaperSize
        StampOverlay
    End Enum

    Enum UnitType
        Metric
        Inch
        InchFraction
    End Enum

    Enum TargetModelType
        Monochrome
        Color
    End Enum

    Enum MarketAreaType
        Japan
        NorthAmerica
        Europe
    End Enum

    ''' <summary>
    ''' The first three names and values (0 to 2) match MarketAreaType, so casting between the two
    ''' agrees only in that range.
    ''' </summary>
    Enum MarketAreaType2
        Japan
        NorthAmerica
        Europe
        Others1
        Others2
        Others3
        Others4
        Others5
    End Enum

    Enum FaxMarketAreaType
        AR  'Argentina
        AT  'Austria
        AU  'Australia
        BE  'Belgium
        BR  'Brazil
        CA  'Canada
        CH  'Switzerland
        CN  'China
        DE  'Germany
        DK  'Denmark
        ES  'Spain
        EU  'Europe
        FI  'Finland
        FR  'France
        GB  'United Kingdom
        HK  'Hongkong
        IE  'Ireland
        IT  'Italy
        JP  'Japan
        KR  'Korea
        MY  'Malaysia
        NL  'Netherlands
        NO  'Norway
        NZ  'New Zealand
        OT  'Others
        PH  'Philippine
        PL  'Poland
        PT  'Portugal
        RU  'Russia(>'Russian Federation')
        SA  'Saudi Arabia
        SE  'Sweden
        SG  'Singapore
        TW  'Taiwan
        US  'United States of America
        VN  'Vietnam
        ZA  'South Africa
    End Enum

    Enum AuthServerType
        ActiveDirectory
        Ntlm
        Ntlmv2
        Ldap
    End Enum

    ''' <summary>Server group connection: round robin on or off (ServerGroupConnectSetting)</summary>
    Enum ServerGroupConnectSettingType
        RoundRobinEnable
        RoundRobinDisable
    End Enum

End Class
End Namespace
