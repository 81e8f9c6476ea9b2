' Holds the SSDP switch and the multicast TTL as strings for XML serialization, with IsEnableSsdp
' giving a Boolean view of the switch. Copy and Equals cover both stored values.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' Serialized under the type name SsdpSetting. The switch starts as an empty string rather than
''' "On" or "Off".
''' </summary>
<XmlType(TypeName:="SsdpSetting")>
Public Class CSsdpSetting

#Region "Constructor/Destructor"

    ''' <summary>
    ''' コンストラクタ（初期値を含む）
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()


        ''' SSDP設定を有効にする
        myEnableSsdp = ""

        ''' TTL（time to live）値（ibisの最大ホップ数）
        ''' Min="1" Max="255", step="1"(内部の設定値のピッチ), UnitType="None"  Default="1"
        myMulticastTtlValue = "1"

    End Sub

#End Region

#Region "Constants"
    ''' <summary>
    ''' IsEnableSsdp writes only these two strings. They are private, so callers that set EnableSsdp
    ''' directly must spell them the same way.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Member Variables"

    ''' <summary>
    ''' SSDP設定を有効にする
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnableSsdp As String

    ''' <summary>
    ''' TTL（time to live）値（ibisの最大ホップ数）
    ''' </summary>
    ''' <remarks></remarks>
    Private myMulticastTtlValue As String



#End Region

#Region "Public Property"

    ''' <summary>
    ''' SSDP設定を有効にする
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableSsdp() As String
        Get
            Return myEnableSsdp
        End Get
        Set(ByVal _SsdpSetEnable As String)
            myEnableSsdp = _SsdpSetEnable
        End Set
    End Property

    ''' <summary>
    ''' TTL（time to live）値（ibisの最大ホップ数）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MulticastTtlValue() As String
        Get
            ' TTL kept as text; the value is not parsed or range-checked when set.
            Return myMulticastTtlValue
        End Get
        Set(ByVal _TtlVal As String)
            myMulticastTtlValue = _TtlVal
        End Set
    End Property


#End Region

#Region "Methods"
    Public Function Copy() As CSsdpSetting

        Return New CSsdpSetting() With {.EnableSsdp = Me.EnableSsdp, .MulticastTtlValue = Me.MulticastTtlValue}

    End Function

    ''' <summary>
    ''' Compares both strings ordinally and case-sensitively. A fresh instance has EnableSsdp "",
    ''' while one whose IsEnableSsdp was set to False holds "Off"; both read as disabled, but Equals
    ''' returns False for them. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
        With objInfo

            If Not EnableSsdp.Equals(.EnableSsdp) Then Return False
            If Not MulticastTtlValue.Equals(.MulticastTtlValue) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' SSDP設定を有効にする
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public Property IsEnableSsdp() As Boolean
        Get
            ' Nothing and "" both mean disabled. Only the exact text "On" gives True, so "on" or
            ' "True" read as False.
            If myEnableSsdp Is Nothing Then Return False
            If myEnableSsdp.Length = 0 Then Return False

            If myEnableSsdp.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myEnableSsdp = COMMON_ON
            Else
                myEnableSsdp = COMMON_OFF
            End If
        End Set
    End Property
#End Region


End Class
End Namespace
