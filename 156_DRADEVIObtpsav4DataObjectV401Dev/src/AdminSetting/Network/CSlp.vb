' Stores six SLP-named values as strings under XML type name "Slp": an enable flag, port, MTU,
' TTL, broadcast and multicast. Copy and the typed Equals walk the same six members in the same
' order. A duplicate taken with Copy therefore compares equal until either side is edited. Keeping
' both member lists in step is what makes that hold.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:SLP<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(TypeName:="Slp")> _
    Public Class CSlp

#Region "Property"

        ''' <summary>
        ''' Starts as "False", the text VB produces for the Boolean False. There is no Boolean view
        ''' here, so callers read and write this text directly.
        ''' </summary>
        Private myEnable As String = CType(False, String)
        ''' <summary>SLP</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myPortNo As String = ""
        ''' <summary>PortNo</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' MTU and TTL are kept as text with no numeric check, so "1500" and " 1500" are different
        ''' values for Equals.
        ''' </summary>
        Private myMtu As String = ""
        ''' <summary>Mtu</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property

        Private myTtl As String = ""
        ''' <summary>TTL</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property

        Private myBroadcast As String = ""
        ''' <summary>Broadcast</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property

        Private myMulticast As String = ""
        ''' <summary>Multicast</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' CSlpオブジェクトのコピー
        ''' </summary>
        ''' <returns>CSLPオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As CSlp
            ' Every member is a string, so copying each reference already gives an independent
            ' object; no nested Copy call is needed.
            Dim objInfo As New CSlp

            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Mtu = Me.Mtu
                .Ttl = Me.Ttl
                .Broadcast = Me.Broadcast
                .Multicast = Me.Multicast
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CSlpオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCSLPオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean

            With objInfo
                ' Each test calls String.Equals on this object's value, ordinal and
                ' case-sensitive. A member set to Nothing on this side throws
                ' NullReferenceException, and so does passing Nothing for objInfo.
                If Not Enable.Equals(.Enable) Then Return False

                If Not PortNo.Equals(.PortNo) Then Return False

                If Not Mtu.Equals(.Mtu) Then Return False

                If Not Ttl.Equals(.Ttl) Then Return False

                If Not Broadcast.Equals(.Broadcast) Then Return False

                If Not Multicast.Equals(.Multicast) Then Return False
            End With

            ' True only when all six strings match exactly. For example, Enable "False" against
            ' "false" already returns False at the first check.
            Return True
        End Function
    End Class

End Namespace
