' Holds the SSDP network setting as two XML-serializable text fields. IsEnableSsdp translates
' between the stored "On"/"Off" text and a Boolean and is kept out of the XML. Copy and Equals
' work directly on the two strings.
Imports System
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ' nodeName = "SsdpSetting"
    ' return match xpath: "/p:PageScopeWebServices/p:AdminSetting/p:Network/p:SsdpSetting"

    <XmlType("SsdpSetting")> _
    Public Class CSsdpSetting

        ''' <summary>
        ''' Starts empty, which IsEnableSsdp reads as False. Equals still treats it as different
        ''' from "Off".
        ''' </summary>
        Private myEnableSsdp As String = ""

        Public Property EnableSsdp() As String
            ' nodeName = "EnableSsdp"
            ' return match xpath: "Parent xpath"+dot+"/p:EnableSsdp"
            Get
                Return myEnableSsdp
            End Get
            Set(ByVal value As String)
                myEnableSsdp = value
            End Set
        End Property

        ''' <summary>
        ''' The TTL is held as text starting at "1"; no numeric check is made.
        ''' </summary>
        Private myMulticastTtlValue As String = "1"

        Public Property MulticastTtlValue() As String
            ' nodeName = "MulticastTtlValue"
            ' return match xpath: "Parent xpath"+dot+"/p:MulticastTtlValue"
            Get
                Return myMulticastTtlValue
            End Get
            Set(ByVal value As String)
                myMulticastTtlValue = value
            End Set
        End Property

        ''' <summary>
        ''' These are the only texts the IsEnableSsdp setter writes. The getter treats any text
        ''' other than "On", compared case-sensitively, as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"

        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' コンストラクター			
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Function Copy : 本クラスののコピーを返します。
        ''' </summary>
        Public Function Copy() As CSsdpSetting
            Dim objInfo As New CSsdpSetting()
            With objInfo
                .EnableSsdp = Me.EnableSsdp
                .MulticastTtlValue = Me.MulticastTtlValue
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Function Equals(ByVal objInfo As CSsdpSetting) As Boolean
            ' objInfo and both fields on Me must be non-Nothing, or this raises
            ' NullReferenceException.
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
                ' Nothing and empty are tested first, so the Equals call below is never made on a
                ' null reference.
                If myEnableSsdp Is Nothing OrElse myEnableSsdp.Length = 0 Then
                    Return False
                ElseIf myEnableSsdp.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Example: a new instance holds "". Setting IsEnableSsdp = False stores "Off",
                    ' and Equals against another new instance then returns False, although both
                    ' read as disabled.
                    myEnableSsdp = COMMON_ON
                Else
                    myEnableSsdp = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
