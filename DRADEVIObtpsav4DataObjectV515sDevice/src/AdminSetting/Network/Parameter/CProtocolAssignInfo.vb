Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' -----------------------------------------------------------------------------
    ''' <summary> protocol assign information of parameter </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="ProtocolAssignInfo")> _
    Public Class CProtocolAssignInfo

#Region " Const "
        '-- 機能共通ステータス
        ''' <summary>機能共通 ステータス ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>機能共通 ステータス OFF</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>ProtocolDiscrimination_Off</summary>
        Public Const ProtocolDiscrimination_Off As String = "Off"
        ''' <summary>ProtocolDiscrimination_Tcp</summary>
        Public Const ProtocolDiscrimination_Tcp As String = "Tcp"
        ''' <summary>ProtocolDiscrimination_Udp</summary>
        Public Const ProtocolDiscrimination_Udp As String = "Udp"
        ''' <summary>ProtocolDiscrimination_Icmp</summary>
        Public Const ProtocolDiscrimination_Icmp As String = "Icmp"
        ''' <summary>ProtocolDiscrimination_Icmp6</summary>
        Public Const ProtocolDiscrimination_Icmp6 As String = "Icmp6"
        ''' <summary>ProtocolDiscrimination_Icmp_Echo</summary>
        Public Const ProtocolDiscrimination_Icmp_Echo As String = "Icmp_Echo"
        ''' <summary>ProtocolDiscrimination_Icmp6_Echo</summary>
        Public Const ProtocolDiscrimination_Icmp6_Echo As String = "Icmp6_Echo"

        ''' <summary>PortAssign_None</summary>
        Public Const PortAssign_None As String = "None"
        ''' <summary>PortAssign_Number</summary>
        Public Const PortAssign_Number As String = "Number"
        ''' <summary>PortAssign_Range</summary>
        Public Const PortAssign_Range As String = "Range"

        ''' <summary>IcmpMsgType_None</summary>
        Public Const IcmpMsgType_None As String = "None"
        ''' <summary>IcmpMsgType_Echo</summary>
        Public Const IcmpMsgType_Echo As String = "Echo"

#End Region

#Region " Variables "
        ''' <summary>Index</summary>
        Private myIndex As String = "1"
        ''' <summary>Entry</summary>
        Private myEntry As String = COMMON_OFF
        ''' <summary>Name</summary>
        Private myName As String = ""
        ''' <summary>ProtocolDiscrimination</summary>
        Private myProtocolDiscrimination As String = ProtocolDiscrimination_Off
        ''' <summary>PortAssign</summary>
        Private myPortAssign As String = PortAssign_None
        ''' <summary>SrcPortFrom</summary>
        Private mySrcPortFrom As String = "0"
        ''' <summary>SrcPortTo</summary>
        Private mySrcPortTo As String = "0"
        ''' <summary>DstPortFrom</summary>
        Private myDstPortFrom As String = "0"
        ''' <summary>DstPortTo</summary>
        Private myDstPortTo As String = "0"
        ''' <summary>IcmpMsgType</summary>
        Private myIcmpMsgType As String = IcmpMsgType_Echo
        ''' <summary>Icmpv6MsgType</summary>
        Private myIcmpv6MsgType As String = IcmpMsgType_Echo

#End Region

#Region " Property & Method "

        ''' <summary>
        ''' Gets and sets Index.
        ''' </summary>
        ''' <typeparam name="String">Index</typeparam>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is the entry's own number as text and defaults to "1". It is separate from
                ' the entry's position in a list.
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets Entry.
        ''' </summary>
        ''' <typeparam name="String">Entry</typeparam>
        ''' <returns>Entry</returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                ' Holds COMMON_ON or COMMON_OFF as text. IsEntry is the Boolean view, and reading
                ' IsEntry can rewrite this value.
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets Name.
        ''' </summary>
        ''' <typeparam name="String">Name</typeparam>
        ''' <returns>Name</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets ProtocolDiscrimination.
        ''' </summary>
        ''' <typeparam name="String">ProtocolDiscrimination</typeparam>
        ''' <returns>ProtocolDiscrimination</returns>
        ''' <remarks></remarks>
        Public Property ProtocolDiscrimination() As String
            Get
                Return Me.myProtocolDiscrimination
            End Get
            Set(ByVal Value As String)
                ' Stored as given. No check against the ProtocolDiscrimination_ constants is made
                ' here.
                Me.myProtocolDiscrimination = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets PortAssign.
        ''' </summary>
        ''' <typeparam name="String">PortAssign</typeparam>
        ''' <returns>PortAssign</returns>
        ''' <remarks></remarks>
        Public Property PortAssign() As String
            Get
                Return Me.myPortAssign
            End Get
            Set(ByVal Value As String)
                ' Stored as given. No check against the PortAssign_ constants is made here.
                Me.myPortAssign = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets SrcPortFrom.
        ''' </summary>
        ''' <typeparam name="String">SrcPortFrom</typeparam>
        ''' <returns>SrcPortFrom</returns>
        ''' <remarks></remarks>
        Public Property SrcPortFrom() As String
            Get
                Return Me.mySrcPortFrom
            End Get
            Set(ByVal Value As String)
                ' Port values are text and default to "0". No numeric or range check is made, and
                ' a From above its To is not rejected here.
                Me.mySrcPortFrom = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets SrcPortTo.
        ''' </summary>
        ''' <typeparam name="String">SrcPortTo</typeparam>
        ''' <returns>SrcPortTo</returns>
        ''' <remarks></remarks>
        Public Property SrcPortTo() As String
            Get
                Return Me.mySrcPortTo
            End Get
            Set(ByVal Value As String)
                Me.mySrcPortTo = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets DstPortFrom.
        ''' </summary>
        ''' <typeparam name="String">DstPortFrom</typeparam>
        ''' <returns>DstPortFrom</returns>
        ''' <remarks></remarks>
        Public Property DstPortFrom() As String
            Get
                Return Me.myDstPortFrom
            End Get
            Set(ByVal Value As String)
                Me.myDstPortFrom = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets DstPortTo.
        ''' </summary>
        ''' <typeparam name="String">myDstPortTo</typeparam>
        ''' <returns>myDstPortTo</returns>
        ''' <remarks></remarks>
        Public Property DstPortTo() As String
            Get
                Return Me.myDstPortTo
            End Get
            Set(ByVal Value As String)
                Me.myDstPortTo = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets IcmpMsgType.
        ''' </summary>
        ''' <typeparam name="String">IcmpMsgType</typeparam>
        ''' <returns>IcmpMsgType</returns>
        ''' <remarks></remarks>
        Public Property IcmpMsgType() As String
            Get
                Return Me.myIcmpMsgType
            End Get
            Set(ByVal Value As String)
                ' Defaults to IcmpMsgType_Echo, not to None.
                Me.myIcmpMsgType = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets and sets Icmpv6MsgType.
        ''' </summary>
        ''' <typeparam name="String">Icmpv6MsgType</typeparam>
        ''' <returns>Icmpv6MsgType</returns>
        ''' <remarks></remarks>
        Public Property Icmpv6MsgType() As String
            Get
                Return Me.myIcmpv6MsgType
            End Get
            Set(ByVal Value As String)
                Me.myIcmpv6MsgType = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copied this instance.   Copy to the properties of the original instance to properties of the copied instance.
        ''' </summary>
        ''' <returns>copied object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProtocolAssignInfo
            ' All values are strings, so copying them gives an independent copy.
            Dim objProtocolAssignInfo As New CProtocolAssignInfo

            With objProtocolAssignInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .Name = Me.Name
                .ProtocolDiscrimination = Me.ProtocolDiscrimination
                .PortAssign = Me.PortAssign
                .SrcPortFrom = Me.SrcPortFrom
                .SrcPortTo = Me.SrcPortTo
                .DstPortFrom = Me.DstPortFrom
                .DstPortTo = Me.DstPortTo
                .IcmpMsgType = Me.IcmpMsgType
                .Icmpv6MsgType = Me.Icmpv6MsgType
            End With

            Return objProtocolAssignInfo
        End Function

        ''' <summary>
        ''' This object of equals Properties and target object of properties. 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>With a status value</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProtocolAssignInfo) As Boolean
            ' Neither objInfo nor any of this object's values may be Nothing. Every field counts,
            ' Index and Name included. The comparison is ordinal, so "Tcp" and "tcp" differ.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Entry.Equals(.Entry)) Then Return False
                If Not (Me.Name.Equals(.Name)) Then Return False
                If Not (Me.ProtocolDiscrimination.Equals(.ProtocolDiscrimination)) Then Return False
                If Not (Me.PortAssign.Equals(.PortAssign)) Then Return False
                If Not (Me.SrcPortFrom.Equals(.SrcPortFrom)) Then Return False
                If Not (Me.SrcPortTo.Equals(.SrcPortTo)) Then Return False
                If Not (Me.DstPortFrom.Equals(.DstPortFrom)) Then Return False
                If Not (Me.DstPortTo.Equals(.DstPortTo)) Then Return False
                If Not (Me.IcmpMsgType.Equals(.IcmpMsgType)) Then Return False
                If Not (Me.Icmpv6MsgType.Equals(.Icmpv6MsgType)) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' Not serialized; Entry is the stored form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEntry() As Boolean
            Get
                ' This getter has a side effect: reading IsEntry turns an empty or Nothing Entry
                ' into "Off". After that, Equals against an untouched copy holding "" gives False,
                ' and the serialized Entry changes.
                If String.IsNullOrEmpty(Me.myEntry) Then
                    Me.myEntry = COMMON_OFF
                End If

                ' Only the exact text "On" counts. "on" or "True" read as not registered.
                Return Me.myEntry.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always leaves "On" or "Off".
                Me.myEntry = If(Value, COMMON_ON, COMMON_OFF)
            End Set
        End Property

#End Region

    End Class
End Namespace
