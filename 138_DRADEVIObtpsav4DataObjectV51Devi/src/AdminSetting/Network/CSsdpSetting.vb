' Holds the Ssdp settings, an on/off flag and a multicast TTL, as strings serialized under the XML
' type name SsdpSetting. The XmlIgnore Boolean IsEnableSsdp reads only exact "On" as True;
' Nothing, empty and any other text read False. Reading it never changes the stored value. Copy
' duplicates the two strings, and Equals compares them in order.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="SsdpSetting")> _
    Public Class CSsdpSetting

        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myEnableSsdp As String
        ''' <summary>
        ''' The TTL is kept as text. The constructor sets "1", and nothing here parses or
        ''' range-checks it.
        ''' </summary>
        Private myMulticastTtlValue As String

        ''' <summary>
        ''' On
        ''' </summary>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ''' <summary>
        ''' EnableSsdp
        ''' </summary>
        Public Property EnableSsdp() As String
            Get
                Return Me.myEnableSsdp
            End Get
            Set(ByVal Value As String)
                Me.myEnableSsdp = Value
            End Set
        End Property

        ''' <summary>
        ''' MulticastTtlValue
        ''' </summary>
        Public Property MulticastTtlValue() As String
            Get
                Return Me.myMulticastTtlValue
            End Get
            Set(ByVal Value As String)
                Me.myMulticastTtlValue = Value
            End Set
        End Property

        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            Me.myEnableSsdp = ""
            ' EnableSsdp starts empty, which IsEnableSsdp reads as False without rewriting the
            ' field.
            Me.myMulticastTtlValue = "1"
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsdpSetting
            ' Copy assigns both strings through the setters. Because strings are immutable, the
            ' duplicate is independent.
            Dim dataTarget As New CSsdpSetting()

            With dataTarget
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            ' Comparison is ordinal and case-sensitive. "" and "Off" both read False through
            ' IsEnableSsdp but compare unequal here. A Nothing objInfo throws.
            With objInfo
                If Not Me.EnableSsdp.Equals(.EnableSsdp) Then
                    Return False
                End If
                If Not Me.MulticastTtlValue.Equals(.MulticastTtlValue) Then
                    Return False
                End If
            End With
            Return True

        End Function

        <XmlIgnore()> _
        Public Property IsEnableSsdp() As Boolean
            Get
                ' Unlike CSingleSignOnDomain.IsEnable, this getter leaves a Nothing or empty field
                ' untouched, so reading it cannot change later Equals results.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                End If
                ' The match is exact and case-sensitive: "on" or "True" read as False.
                If myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the private "On"/"Off" constants, so after one set the
                ' text is always one of those two.
                If value = True Then
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
