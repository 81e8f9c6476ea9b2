' Holds the SNMP settings. Switches are stored as "True"/"False" text, read and write security
' levels are chosen from string constants, and there are a UDP port and a context name. Three
' nested parts hold the community list, the user list and the trap settings. Copy carries the ten
' strings over and calls Copy on the three nested objects. Equals compares all thirteen properties
' in declaration order. Six Is* properties, hidden from XML, expose the switches as Booleans
' through CBool and CStr.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CSnmp
        Private myEnable As String = Boolean.FalseString
        Private myEnableSnmpV1V2 As String = Boolean.FalseString
        Private myEnableSnmpV3 As String = Boolean.FalseString
        Private myEnableSnmpV1 As String = Boolean.FalseString
        ''' <summary>
        ''' This is the only switch that starts as "True"; the other five default to "False". A
        ''' fresh instance therefore reports IsWriteCommunityPermission as True and every other Is*
        ''' property as False.
        ''' </summary>
        Private myWriteCommunityPermission As String = Boolean.TrueString
        Private myEnableDiscoveryUser As String = Boolean.FalseString
        ''' <summary>
        ''' The security levels start at their "None" constants. The setters accept any string, so
        ''' other text is kept and compared verbatim.
        ''' </summary>
        Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
        Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None
        Private myUdpPortNo As String = ""
        Private myContextName As String = ""
        ''' <summary>
        ''' The three nested objects are created at construction so Copy and Equals can call into
        ''' them directly. Setting any of them to Nothing makes both methods throw.
        ''' </summary>
        Private myCommunityList As Parameter.CCommunityList = New Parameter.CCommunityList
        Private myUserList As CUserList = New CUserList
        Private mySnmpTrap As Parameter.CSnmpTrap = New Parameter.CSnmpTrap

        ''' <summary>
        ''' As Const values, these are compiled into each caller, so changing a limit requires
        ''' rebuilding the callers that use it.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

        ''' <summary>
        ''' The read and write constants share the same three literal values. For example,
        ''' ReadUserSecurityLevel_None and WriteUserSecurityLevel_None are both "None", so either
        ''' set matches a stored value.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

#Region "Property"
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
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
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
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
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
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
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
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property

        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property

        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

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
                Return mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CSnmp</returns>
        Public Function Copy() As CSnmp

            ' The strings are assigned directly because they are immutable. The community list,
            ' user list and trap settings go through their own Copy, so the new instance does not
            ' reuse this instance's nested objects.
            Dim objInfo As CSnmp = New CSnmp
            With objInfo
                .Enable = Me.Enable
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2
                .EnableSnmpV3 = Me.EnableSnmpV3
                .EnableSnmpV1 = Me.EnableSnmpV1
                .WriteCommunityPermission = Me.WriteCommunityPermission
                .EnableDiscoveryUser = Me.EnableDiscoveryUser
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel
                .UdpPortNo = Me.UdpPortNo
                .ContextName = Me.ContextName
                .CommunityList = Me.CommunityList.Copy
                .UserList = Me.UserList.Copy
                .SnmpTrap = Me.SnmpTrap.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Comparison stops at the first mismatch. String
                ' comparisons are ordinal and case-sensitive, so a switch holding "true" on one
                ' side and "True" on the other makes the instances unequal, even though CBool
                ' reads both as True.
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
                    ' What counts as equal for the community list, user list and trap settings is
                    ' left to those types' own Equals.
                    Return False
                ElseIf Not Me.UserList.Equals(.UserList) Then
                    Return False
                ElseIf Not Me.SnmpTrap.Equals(.SnmpTrap) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Xml Serialize Property"
        ''' <summary>
        ''' CBool("False") gives False, and CStr(False) writes "False", so values set through this
        ''' property round-trip as "True"/"False". A field holding "" or other non-Boolean text
        ''' throws InvalidCastException when read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same CBool/CStr mapping as IsEnable, applied to the SNMP v1/v2 switch.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2 As Boolean
            Get
                Return CBool(Me.myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same mapping, applied to the SNMP v3 switch.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3 As Boolean
            Get
                Return CBool(Me.myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV3 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same mapping for EnableSnmpV1. This is a separate field from EnableSnmpV1V2,
        ''' and neither property changes the other.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1 As Boolean
            Get
                Return CBool(Me.myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV1 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same mapping. Unlike the other switches, a new instance reads True here because
        ''' its field starts as Boolean.TrueString.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission As Boolean
            Get
                Return CBool(Me.myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                Me.myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same mapping for the discovery user switch. The setter stores "True" or "False"
        ''' only.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser As Boolean
            Get
                Return CBool(Me.myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property
#End Region
    End Class
End Namespace
