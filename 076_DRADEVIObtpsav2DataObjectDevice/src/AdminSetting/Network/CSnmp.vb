' Holds the SNMP section of the network admin settings as XML-serializable string properties plus
' three nested parameter objects: a community list, a user list and a trap setting. On/off flags
' are stored as the text "True" or "False". The XmlIgnore'd IsXxx properties convert that text to
' and from Boolean for code that needs a real flag. Copy builds a duplicate by assigning each
' string and calling Copy on each nested object. Equals compares the same fields in declaration
' order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CSnmp

#Region " Const Section "
        ''' <summary>
        ''' Upper bound for UserList entries; nothing in this class checks it, and CUserList.Add
        ''' accepts any number of items.
        ''' </summary>
        Public Const UserList_Max As Integer = 3
        ''' <summary>
        ''' Upper bound for CommunityList entries; it is not enforced here either.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        ''' <summary>
        ''' Allowed text for ReadUserSecurityLevel; the field default "None" matches the first of
        ''' the three.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' Same value set, for WriteUserSecurityLevel.
        ''' </summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
#End Region

#Region " Field Section "
        ''' <summary>
        ''' Flags are strings so the serializer writes them as plain text; their defaults must stay
        ''' parseable by CBool, or the matching IsXxx getter throws.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEnableSnmpV1V2 As String = "False"
        Private myEnableSnmpV3 As String = "False"
        Private myEnableSnmpV1 As String = "False"
        ''' <summary>
        ''' The only flag that starts as "True", so a fresh instance reports
        ''' IsWriteCommunityPermission = True.
        ''' </summary>
        Private myWriteCommunityPermission As String = "True"
        Private myEnableDiscoveryUser As String = "False"
        Private myReadUserSecurityLevel As String = "None"
        Private myWriteUserSecurityLevel As String = "None"
        ''' <summary>
        ''' Starts empty and is never parsed here; Equals compares it as text, so "161" and " 161"
        ''' are different values.
        ''' </summary>
        Private myUdpPortNo As String = ""
        Private myContextName As String = ""
        ''' <summary>
        ''' The nested objects are created eagerly so Copy and Equals can call into them on a fresh
        ''' instance; setting any of them to Nothing makes both methods fail.
        ''' </summary>
        Private myCommunityList As New Parameter.CCommunityList
        Private myUserList As New CUserList
        Private mySnmpTrap As New Parameter.CSnmpTrap
#End Region

#Region " Property Section "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property EnableSnmpV1V2() As String
            Get
                Return Me.myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                Me.myEnableSnmpV1V2 = Value
            End Set
        End Property
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        Public Property EnableSnmpV1() As String
            Get
                Return Me.myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                Me.myEnableSnmpV1 = Value
            End Set
        End Property
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        Public Property EnableDiscoveryUser() As String
            Get
                Return Me.myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                Me.myEnableDiscoveryUser = Value
            End Set
        End Property
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        Public Property WriteUserSecurityLevel() As String
            Get
                Return Me.myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.myWriteUserSecurityLevel = Value
            End Set
        End Property
        Public Property UdpPortNo() As String
            Get
                Return Me.myUdpPortNo
            End Get
            Set(ByVal Value As String)
                Me.myUdpPortNo = Value
            End Set
        End Property
        Public Property ContextName() As String
            Get
                Return Me.myContextName
            End Get
            Set(ByVal Value As String)
                Me.myContextName = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the given reference as is, so the caller and this object then share
        ''' the same list.
        ''' </summary>
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
                myCommunityList = Value
            End Set
        End Property
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return Me.mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                Me.mySnmpTrap = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        ''' <summary>
        ''' Strings are immutable and can be assigned directly. The three nested objects get the
        ''' result of their own Copy instead of the original reference.
        ''' </summary>
        Public Function Copy() As CSnmp
            Dim objNew As New CSnmp
            With objNew
                .Enable = Me.Enable()
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2
                .EnableSnmpV3 = Me.EnableSnmpV3
                .EnableSnmpV1 = Me.EnableSnmpV1
                .WriteCommunityPermission = Me.WriteCommunityPermission
                .EnableDiscoveryUser = Me.EnableDiscoveryUser
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel
                .UdpPortNo = Me.UdpPortNo
                .ContextName = Me.ContextName
                .CommunityList = Me.CommunityList.Copy()
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Uses String.Equals, which is ordinal and case-sensitive: "true" and "True" differ here,
        ''' though IsEnable reads both as True. objInfo and all of its properties, and this object's
        ''' properties, must not be Nothing, since each comparison calls a method on them. Overloads
        ''' adds this alongside Object.Equals(Object), so a call with an Object-typed argument still
        ''' uses reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then
                    Return False
                ElseIf Not Me.EnableSnmpV3.Equals(.EnableSnmpV3) Then
                    Return False
                ElseIf Not Me.EnableSnmpV1.Equals(.EnableSnmpV1) Then
                    Return False
                ElseIf Not Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) Then
                    Return False
                ElseIf Not Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then
                    Return False
                ElseIf Not Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then
                    Return False
                ElseIf Not Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then
                    Return False
                ElseIf Not Me.UdpPortNo.Equals(.UdpPortNo) Then
                    Return False
                ElseIf Not Me.ContextName.Equals(.ContextName) Then
                    Return False
                ElseIf Not Me.CommunityList.Equals(.CommunityList) Then
                    Return False
                ElseIf Not Me.UserList.Equals(.UserList) Then
                    Return False
                ElseIf Not Me.SnmpTrap.Equals(.SnmpTrap) Then
                    Return False
                End If
            End With
            ' Reached only when all thirteen comparisons matched.
            Return True
        End Function
#End Region

#Region " IsXxx Property Section "
        ''' <summary>
        ''' XmlIgnore keeps the Boolean view out of the XML, so each flag is serialized once, as its
        ''' string property. CBool accepts "True" or "False" in any case, and numeric text such as
        ''' "0" or "1". It throws InvalidCastException on other text, including an empty string. The
        ''' setter always writes "True" or "False" through CStr.
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsEnable() As Boolean
            Get
                Return CBool(Me.Enable)
            End Get
            Set(ByVal Value As Boolean)
                Me.Enable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Overloads Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(Me.EnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                Me.EnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Overloads Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(Me.EnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                Me.EnableSnmpV3 = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Overloads Property IsEnableSnmpV1() As Boolean
            Get
                Return CBool(Me.EnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                Me.EnableSnmpV1 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Reads the one flag that defaults to "True".
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(Me.WriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                Me.WriteCommunityPermission = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Overloads Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(Me.EnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                Me.EnableDiscoveryUser = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
