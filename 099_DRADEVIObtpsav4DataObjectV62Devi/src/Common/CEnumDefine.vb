' Groups the enumerations shared by the data objects as nested types, so callers name them as
' CEnumDefine.SendModeType and so on; the class itself holds no state. Most enums start at 0 and
' number their members implicitly in declaration order, while FaxMarketAreaType gives each member
' an explicit number.
Namespace Common

Public Class CEnumDefine

    '* コンストラクター：CEnumDefine
    Public Sub New()

    End Sub

    '-----------------------------------------------------------------------------------------
    ' 変数定義
    '-----------------------------------------------------------------------------------------

    Public Enum NumericType
        FrameErase = 0
        ''' <summary>
        ''' Implicit numbering continues from FrameErase = 0, so CenterErase is 1, PaperSize 2 and
        ''' StampOverlay 3.
        ''' </summary>
        CenterErase
        PaperSize
        StampOverlay
    End Enum

    Public Enum FoolsCapType
        Fls1 = 0
        Fls2
        Fls3
        Fls4
        Fls5
        Fls6
        ''' <summary>
        ''' None follows Fls6 and so has the value 6.
        ''' </summary>
        None        'とりあえず対応、仕様は検討中-'05.07.21
    End Enum


    Public Enum MarketAreaType
        Japan = 0
        NorthAmerica
        Europe
    End Enum

    Public Enum MarketAreaType2
        ''' <summary>
        ''' Japan, NorthAmerica and Europe carry the same numbers 0, 1 and 2 as in MarketAreaType,
        ''' so an integer cast between the two enums keeps those three; Others1 to Others5 are 3 to
        ''' 7 and have no counterpart there.
        ''' </summary>
        Japan = 0
        NorthAmerica
        Europe
        Others1
        Others2
        Others3
        Others4
        Others5
    End Enum


    Public Enum TargetModelType
        Monochrome = 0
        Color
    End Enum

    Public Enum UnitType
        Metric = 0
        Inch
        InchFraction
    End Enum

    Public Enum EEditFlag
        Modified = 0
        Appended
        Deleted
        Registered
        NotRegistered
        OnError
		''' <summary>
		''' OnErrorDuplicate takes the next number, 6.
		''' </summary>
		OnErrorDuplicate 'DuplicateError
    End Enum

    Public Enum AuthServerType
        ActiveDirectory = 0
        Ntlm
        Ntlmv2
        Nds
        Ldap
        NdsOverTcpIp
    End Enum

    Public Enum SendGroupType 'Group type at the sending object
        Scan = 0
        Fax
        DoNotCare
    End Enum

    '*****************************************************************************************************************
    'NOTE:If you need a new Type of its SendMode, 
    '     PLEASE SET ONLY after SendModeType.None 
    '*****************************************************************************************************************
    Public Enum SendModeType 'Scan Type
        Email = 0
        Ftp
        Smb
        Fax
        Box
        Ifax
        Abbr
        GroupAbbr
        UniversalSend
        None
        ''' <summary>
        ''' Each member's number is its position: None is 9, NotRegistered 10 and WebDav 15.
        ''' Appending at the end keeps every existing value, while inserting earlier shifts all
        ''' later members and changes any number already stored or compared.
        ''' </summary>
        NotRegistered
        BoxBody
        BoxFiery
        SipFax
        IPAddressFax
        WebDav
    End Enum

    'Administrator Fax Market
    Public Enum FaxMarketAreaType
        ''' <summary>
        ''' Every member has an explicit value from 0 to 35, so the numbers do not depend on
        ''' declaration order; they currently match the alphabetical position of the codes.
        ''' </summary>
        AR = 0  'Argentina
        AT = 1  'Austria
        AU = 2
        BE = 3
        BR = 4
        CA = 5
        CH = 6
        CN = 7
        DE = 8
        DK = 9
        ES = 10
        EU = 11
        FI = 12
        FR = 13
        GB = 14
        HK = 15
        IE = 16
        IT = 17
        JP = 18
        KR = 19
        MY = 20
        NL = 21
        NO = 22
        NZ = 23
        OT = 24 'Others; HAVE TO BE lined the alphabet order
        PH = 25
        PL = 26
        PT = 27
        RU = 28
        SA = 29
        SE = 30
        SG = 31
        TW = 32
        US = 33
        VN = 34
        ZA = 35
    End Enum


End Class
End Namespace
