Namespace Common
''' <summary>
''' CEnumDefine Class (EN )<br/>
''' </summary>
Public Class CEnumDefine

    ''' <summary>
    ''' Target Model Type
    ''' </summary>
    Public Enum TargetModelType
        ''' <summary>Monochrome</summary>
        Monochrome
        ''' <summary>Color</summary>
        Color
        ''' <summary>Pdf</summary>
        Pdf
    End Enum

    ''' <summary>
    ''' Market Area Type
    ''' </summary>
    Public Enum MarketAreaType
        ''' <summary>Japan</summary>
        Japan
        ''' <summary>North America</summary>
        NorthAmerica
        ''' <summary>Europe</summary>
        Europe
    End Enum

    ''' <summary>
    ''' Unit Type
    ''' </summary>
    Public Enum UnitType
        ''' <summary>Metric</summary>
        Metric
        ''' <summary>Inch</summary>
        Inch
        ''' <summary>InchFraction</summary>
        InchFraction
    End Enum

    ''' <summary>Fools Cap_Type</summary>
    Public Enum FoolsCapType
        ''' <summary>
        ''' Members take values from 0 upward in declaration order, so None is 6. Moving or
        ''' inserting a member changes the number of every member after it.
        ''' </summary>
        Fls1                   '' 0x00000000
        Fls2                   '' 0x00000001
        Fls3                   '' 0x00000002
        Fls4                   '' 0x00000003
        Fls5                   '' 0x00000004
        Fls6                   '' 0x00000005
        None
    End Enum

    ''' <summary>Fax Market Area Type</summary>
    Public Enum FaxMarketAreaType
        ''' <summary>
        ''' Each code's value is its position in this alphabetical list, from AR at 0 to ZA at 35.
        ''' Adding a code in sorted order shifts every later code up by one, which breaks any value
        ''' already stored as a number.
        ''' </summary>
        AR  ''' <summary>"AR"</summary>
        AT  ''' <summary>"AT"</summary>
        AU  ''' <summary>"AU"</summary>
        BE  ''' <summary>"BE"</summary>
        BR  ''' <summary>"BR"</summary>
        CA  ''' <summary>"CA"</summary>
        CH  ''' <summary>"CH"</summary>
        CN  ''' <summary>"CN"</summary>
        DE  ''' <summary>"DE"</summary>
        DK  ''' <summary>"DK"</summary>
        ES  ''' <summary>"ES"</summary>
        EU  ''' <summary>"EU"</summary>
        FI  ''' <summary>"FI"</summary>
        FR  ''' <summary>"FR"</summary>
        GB  ''' <summary>"GB"</summary>
        HK  ''' <summary>"HK"</summary>
        IE  ''' <summary>"IE"</summary>
        IT  ''' <summary>"IT"</summary>
        JP  ''' <summary>"JP"</summary>
        KR  ''' <summary>"KR"</summary>
        MY  ''' <summary>"MY"</summary>
        NL  ''' <summary>"NL"</summary>
        NO  ''' <summary>"NO"</summary>
        NZ  ''' <summary>"NZ"</summary>
        OT  ''' <summary>"OT"</summary>
        PH  ''' <summary>"PH"</summary>
        PL  ''' <summary>"PL"</summary>
        PT  ''' <summary>"PT"</summary>
        RU  ''' <summary>"RU"</summary>
        SA  ''' <summary>"SA"</summary>
        SE  ''' <summary>"SE"</summary>
        SG  ''' <summary>"SG"</summary>
        TW  ''' <summary>"TW"</summary>
        US  ''' <summary>"US"</summary>
        VN  ''' <summary>"VN"</summary>
        ZA  ''' <summary>"ZA"</summary>
    End Enum


    ''' <summary>User Edit Flag</summary>
    Public Enum EEditFlag
        ''' <summary>Modified</summary>                                            '' for Add/Mdfy/Del
        Modified            '' 0
        ''' <summary>Appended</summary>                                            '' for Add/Mdfy/Del
        Appended            '' 1
        ''' <summary>Deleted</summary>                                            '' for Add/Mdfy/Del
        Deleted             '' 2
        ''' <summary>Registered</summary>                                            '' for Add/Mdfy/Del
        Registered          '' 3
        ''' <summary>Not Registered</summary>                                        '' for history [Not Registered]
        NotRegistered       '' 4
        ''' <summary>Error</summary>
        OnError             '' 5
        ''' <summary>Error, Duplicated Data</summary>                                '' for [Details] page  
        OnErrorDuplicate    '' 6
    End Enum

    ''' <summary>User Settable Send Group</summary>
    Public Enum SendGroupType
        ''' <summary>
        ''' No explicit values are set, so the numbers noted beside the members hold only while this
        ''' order stays as it is.
        ''' </summary>
        Scan                '' 0
        Fax                 '' 1
        DoNotCare           '' 2
    End Enum

    ''' <summary>SendModeType</summary>
    Public Enum SendModeType                                       ''===============================================================
        ''' <summary>
        ''' Values are implicit, so each mode's number is its position, 0 through 15 as noted. None
        ''' and NotRegistered sit in the middle of that range, not at the end. A new mode added
        ''' after WebDav takes 16 and leaves the others unchanged. A mode inserted anywhere else
        ''' renumbers every mode after it.
        ''' </summary>
        Email               '' 0    ''stendmode == ST_SMTPSEND  
        Ftp                 '' 1    ''stendmode == ST_FTPSEND   
        Smb                 '' 2    ''stendmode == ST_FILESEND  
        Fax                 '' 3    ''stendmode == ST_FAXSEND   
        Box                 '' 4    ''stendmode == ST_INBOXSEND 
        Ifax                '' 5    ''stendmode == ST_MMTXSEND  
        Abbr                '' 6    ''stendmode == ST_UNIDIRECT 
        GroupAbbr           '' 7    ''stendmode == ST_UNIDIRGROUP
        UniversalSend       '' 8    ''stendmode == ST_UNIVERSALPND   
        None                '' 9    ''stendmode == ST_NONE      
        NotRegistered       '' 10   ''stendmode == ST_NOTREGISTERED  
        BoxBody             '' 11   ''stendmode == ST_INBOX_SECURE_PRINT
        BoxFiery            '' 12   ''stendmode == ST_INBOX_FIERY    
        SipFax              '' 13   ''stendmode == ST_FAXSEND_SIP        
        IPAddressFax        '' 14   ''stendmode == ST_FAXSEND_IPADR      
        WebDav              '' 15    ''stendmode == ST_WEB_DAV    

    End Enum

    ''' <summary>Numeric Type</summary>
    Public Enum NumericType
        ''' <summary>
        ''' Values come from declaration order: FrameErase is 0 and StampOverlay is 3. Reordering
        ''' changes them.
        ''' </summary>
        FrameErase        ''' <summary>Frame Erase</summary>
        CenterErase       ''' <summary>Center Erase</summary>
        PaperSize         ''' <summary>Paper Size</summary>
        StampOverlay      ''' <summary>Stamp Overlay</summary>
    End Enum

    ''' <summary>EVEM/LDAP Authentication Server IDs</summary>
    Public Enum AuthServerType
        ''' <summary>
        ''' Values come from declaration order, ActiveDirectory 0 through NdsOverTcpIp 5. A new
        ''' server type belongs at the end so that existing numbers stay as they are.
        ''' </summary>
        ActiveDirectory     ''<summary>The Active Directory server</summary>
        Ntlm                ''<summary>The NTLM server</summary>
        Ntlmv2              ''<summary>The NTLMv2 server</summary>
        Nds                 ''<summary>The NDS server</summary>
        Ldap                ''<summary>The LDAP server</summary>
        NdsOverTcpIp        ''<summary>The NDS over IP server</summary>
    End Enum


End Class
End Namespace
