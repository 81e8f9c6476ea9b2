' Holds small value classes with text fields, plus one class that nests several enumerations.
' Every value class wraps private fields in get/set properties. Its Copy fills a new instance
' field by field, and its typed Equals checks the fields in order, returning False at the first
' difference. CCommonWsdl owns a CCommonWsdlVersion and calls that class's Copy and Equals, so the
' nested object is neither shared nor compared by reference. No enumeration gives explicit values,
' so each member's integer is its zero-based position.
Option Strict On

Namespace Common

    '------------------
    '　拡大比率クラス
    '------------------
    Public Class CCommonZoom
        '【XML Tag】"X"
        Private myX As String = ""
        '【XML Tag】"Y"
        Private myY As String = ""

        ''' <summary>
        ''' X and Y are plain text with no parsing or range check; any string, including Nothing, is
        ''' kept as given.
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CCommonZoom
            ' Strings are immutable, so assigning them across keeps the two instances independent;
            ' a later set on one never reaches the other.
            Dim obj As New CCommonZoom
            With obj
                .X = Me.X
                .Y = Me.Y
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it applies only when the
        ''' argument is statically a CCommonZoom. String.Equals is ordinal and case-sensitive, so an
        ''' X of "100" and one of "100.0" differ. The argument and this instance's fields must not
        ''' be Nothing; a Nothing field on the argument yields False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonZoom) As Boolean
            With objInfo
                If Not (Me.X.Equals(.X)) Then Return False
                If Not (Me.Y.Equals(.Y)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Pairs a Direction text with a Value text; both start as empty strings, so Equals works on a
    ''' new instance.
    ''' </summary>
    Public Class CCommonVertical2
        '【XML Tag】"Direction"
        Private myDirection As String = ""
        '【XML Tag】"Value"
        Private myValue As String = ""

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CCommonVertical2
            Dim obj As New CCommonVertical2
            With obj
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
            With objInfo
                If Not (Me.Direction.Equals(.Direction)) Then Return False
                If Not (Me.Value.Equals(.Value)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Version is created with the instance, so it is only Nothing if a caller assigns Nothing
    ''' through the setter.
    ''' </summary>
    Public Class CCommonWsdl
        '【XML Tag】"Enable"
        Private myEnable As String = ""
        '【XML Tag】"Version"
        Private myVersion As CCommonWsdlVersion = New CCommonWsdlVersion

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Version() As CCommonWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonWsdlVersion)
                myVersion = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CCommonWsdl
            Dim obj As New CCommonWsdl
            With obj
                .Enable = Me.Enable
                ' Version.Copy gives the new object its own CCommonWsdlVersion, so edits to Maior
                ' or Minor on the copy leave this instance untouched.
                .Version = Me.Version.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonWsdl) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                ' Uses CCommonWsdlVersion.Equals, so two objects match only when Enable, Maior and
                ' Minor all match as text.
                If Not (Me.Version.Equals(.Version)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Maior and Minor are strings, so versions compare as text: "1" and "01" are unequal, and
    ''' there is no numeric ordering.
    ''' </summary>
    Public Class CCommonWsdlVersion
        '【XML Tag】"Maior"
        Private myMaior As String = ""
        '【XML Tag】"Minor"
        Private myMinor As String = ""

        Public Property Maior() As String
            Get
                Return myMaior
            End Get
            Set(ByVal Value As String)
                myMaior = Value
            End Set
        End Property
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CCommonWsdlVersion
            Dim obj As New CCommonWsdlVersion
            With obj
                .Maior = Me.Maior
                .Minor = Me.Minor
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean
            With objInfo
                If Not (Me.Maior.Equals(.Maior)) Then Return False
                If Not (Me.Minor.Equals(.Minor)) Then Return False
            End With
            Return True
            '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Only a container for the enumerations below; it has no fields or methods.
    ''' </summary>
    Public Class CEnumDefine
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        ''' <summary>
        ''' None is the last member (6), so the default value of a FoolsCapType variable is Fls1
        ''' (0), not None.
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
        ''' Japan, NorthAmerica and Europe hold 0, 1 and 2 both here and in MarketAreaType, so an
        ''' integer cast keeps those names; Others1 to Others6 take 3 to 8 and have no counterpart.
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
            Others6
        End Enum

        ''' <summary>
        ''' Values follow declaration order: Email 0, Fax 3, None 9, NotRegistered 10, WebDav 15.
        ''' Inserting a member anywhere but the end shifts every later integer.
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

        ''' <summary>
        ''' NotRegistered is 4 here but 10 in SendModeType, so converting between the two
        ''' enumerations by integer does not keep names.
        ''' </summary>
        Public Enum EEditFlag
            Modified
            Appended
            Deleted
            Registered
            NotRegistered
            OnError
            OnErrorDuplicate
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
            ''' The 36 two-letter members run from 0 to 35 in alphabetical order; JP, for instance,
            ''' is 18.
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
    End Class

End Namespace
