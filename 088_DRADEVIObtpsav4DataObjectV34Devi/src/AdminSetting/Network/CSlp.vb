' Holds SLP settings as strings for XML serialization: an enable flag kept as "True"/"False" text,
' a port, the MTU, the TTL and the broadcast and multicast directions. Copy assigns all six to a
' new instance, and Equals compares them in the same order, returning False at the first mismatch.
' There is no Boolean view, so the flag is read and written as text.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CSlp
    ' 説明 : SLP設定
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.26
    '       
    <XmlType(TypeName:="Slp")> _
    Public Class CSlp

#Region "<< Define >>"
        ''' <summary>
        ''' Only the flag has a non-empty default. The other five values start empty, so a fresh
        ''' object compares equal to another fresh one.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ' Port番号
        Private myPortNo As String = ""
        ' MTU
        Private myMtu As String = ""
        ' TTL
        Private myTtl As String = ""
        ' ブロードキャスト通信方向
        Private myBroadcast As String = ""
        ' マルチキャスト通信方向
        Private myMulticast As String = ""

#End Region

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ' Port番号
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ' MTU
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                ' The MTU and TTL are numbers held as text, so "64" and "064" count as different
                ' values in Equals.
                myMtu = Value
            End Set
        End Property
        ' TTL
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property
        ' ブロードキャスト通信方向
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property
        ' マルチキャスト通信方向
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>SLP設定情報をコピーします</summary>
        ''' <returns>コピーしたSLP設定情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSlp

            Dim work As New CSlp

            ' Direct assignment is enough for strings, since they cannot be changed in place.
            With work
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With

            Return work

        End Function
        ''' <summary>
        ''' SLP設定情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較するSLP設定情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CSlp) As Boolean

            ' objInfo and this object's properties must not be Nothing. Comparisons are ordinal
            ' and case-sensitive.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Port番号
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                ' MTU
                If Not Mtu.Equals(.Mtu) Then
                    Return False
                End If
                ' TTL
                If Not Ttl.Equals(.Ttl) Then
                    Return False
                End If
                ' ブロードキャスト通信方向
                If Not Broadcast.Equals(.Broadcast) Then
                    Return False
                End If
                ' マルチキャスト通信方向
                If Not Multicast.Equals(.Multicast) Then
                    Return False
                End If
            End With

            ' This line is reached only when all six values have matched.
            Return True

        End Function
#End Region


    End Class
End Namespace
