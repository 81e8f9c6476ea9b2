' Holds a card action setting, the card type name and a CCardAuthAttributeSetting child for card
' authentication. CardType is free text, and the constants list the names the Is* properties test
' for. Each Is* property returns True only when CardType equals its constant exactly. The
' constants are distinct, so at most one Is* property is True at a time, and a type with no
' matching property makes them all False. The Is* properties are read-only and marked XmlIgnore,
' so only CardType is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' カード認証設定 CCardAuthSetting
''' </summary>
Public Class CCardAuthSetting

    Private myCardActionSetting As String = ""
    ''' <summary>
    ''' Defaults to empty, which makes every Is* property False.
    ''' </summary>
    Private myCardType As String = ""
    Private myCardAuthAttributeSetting As New CCardAuthAttributeSetting

    ''' <summary>
    ''' The Is* checks are case-sensitive, so "hid" does not match CardTypeHID.
    ''' </summary>
    Public Const CardTypeFelica As String = "Felica"
    Public Const CardTypeMifare As String = "Mifare"
    Public Const CardTypeHID As String = "Hid"
    Public Const CardTypeMifarePid As String = "MifarePid"
    Public Const CardTypeLegicPid As String = "LegicPid"
    Public Const CardTypeSsfc As String = "Ssfc"
    Public Const CardTypeFcfGeneral As String = "FcfGeneral"
    Public Const CardTypeFcfCampus As String = "FcfCampus"

    Public Property CardActionSetting() As String
        Get
            Return myCardActionSetting
        End Get
        Set(ByVal Value As String)
            myCardActionSetting = Value
        End Set
    End Property

    Public Property CardType() As String
        Get
            Return myCardType
        End Get
        Set(ByVal Value As String)
            myCardType = Value
        End Set
    End Property

    Public Property CardAuthAttributeSetting() As CCardAuthAttributeSetting
        Get
            Return myCardAuthAttributeSetting
        End Get
        Set(ByVal Value As CCardAuthAttributeSetting)
            myCardAuthAttributeSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CCardAuthSetting to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CCardAuthSetting
        Dim Other As CCardAuthSetting = New CCardAuthSetting
        With Other
            .CardActionSetting = Me.CardActionSetting
            .CardType = Me.CardType
            ' Takes the child's own Copy instead of sharing the same reference.
            .CardAuthAttributeSetting = Me.CardAuthAttributeSetting.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CCardAuthSetting
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
        ' An objInfo of Nothing throws NullReferenceException. CardType is compared ordinally, so
        ' "Hid" and "HID" differ.
        With objInfo
            If Not Me.CardActionSetting.Equals(.CardActionSetting) Then Return False
            If Not Me.CardType.Equals(.CardType) Then Return False
            If Not Me.CardAuthAttributeSetting.Equals(.CardAuthAttributeSetting) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Hidのカード認証を設定するか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsHid() As Boolean
        Get
            ' OrElse stops at Is Nothing, so Length is never read on a null CardType. Both the
            ' null and the empty case return False.
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            ' Calls Equals on the constant, ordinal and case-sensitive. For example, "Hid" gives
            ' True, while "HID" or " Hid" gives False.
            If CardTypeHID.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Pidmifareのカード認証を設定するか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsMifarePid() As Boolean
        Get
            ' Same guard-then-match pattern as IsHid, against "MifarePid"; a CardType of "Mifare"
            ' alone does not match.
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            If CardTypeMifarePid.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Legic PidのカードID認証を設定するか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsLegicPid() As Boolean
        Get
            ' Same pattern against CardTypeLegicPid, with an exact, case-sensitive match.
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            If CardTypeLegicPid.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Ssfcのカード認証を設定するか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsSsfc() As Boolean
        Get
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            If CardTypeSsfc.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' 富士通汎用ICカードが設定されているか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsFcfGeneral() As Boolean
        Get
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            If CardTypeFcfGeneral.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' 富士通キャンパスICカードが設定されているか
    ''' </summary>
    ''' <value>boolean</value>
    ''' <returns>boolean</returns>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property IsFcfCampus() As Boolean
        Get
            If myCardType Is Nothing OrElse myCardType.Length = 0 Then Return False
            If CardTypeFcfCampus.Equals(myCardType) Then Return True
            Return False
        End Get
    End Property
End Class
End Namespace
