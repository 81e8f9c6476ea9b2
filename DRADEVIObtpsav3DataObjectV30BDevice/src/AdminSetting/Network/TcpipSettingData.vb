' Models network admin settings (TCP/IP, TCP socket, SNMP user list, Windows network) as objects
' that XmlSerializer writes under the DataObjectV30B.Device.AdminSetting.Network namespace. Most
' settings are held as text such as "True"/"False" or "On"/"Off". Boolean properties marked
' XmlIgnore convert to and from that text, so only the string form reaches the XML. Each class has
' a Copy that builds a new instance field by field, passing nested settings through their own
' Copy. Each Equals compares field by field in a fixed order and returns at the first difference.
' CUserList holds CSnmpUser entries and finds them by AccessType.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

    '***************************************************************************    
    ' Class/Module Name     :    CTcpipGeneral
    '***************************************************************************   
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CTcpipGeneral

#Region "Variable"

        ''' <summary>
        ''' Held as raw text with no Boolean wrapper in this class, so any text set here or read
        ''' from XML is kept as it is.
        ''' </summary>
        Private myEnable As String = "False"                    ' Nullable
        ''' <summary>
        ''' Nested objects are created by the field initializers, so Copy and Equals can dereference
        ''' them on a fresh instance; assigning Nothing through a setter removes that guarantee.
        ''' </summary>
        Private myAddress As New CTCPAddress
        Private myDns As New CDns

        ''' <summary>
        ''' The default "On" means a new instance reads IsIpv6Enable as True; the constant is
        ''' declared further down but is a compile-time value, so it can be used here.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On          ' Nullable
        Private myIpv6Address As New CIpv6Address

        Private myIpsec As New CIpsec


#End Region

#Region "Property"

        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' TcpipAddress
        ''' </summary>
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Dns
        ''' </summary>
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property


        ''' <summary>
        ''' Ipv6Enable
        ''' Nullable
        ''' </summary>
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        ''' <summary>
        ''' These two strings are the only values the IsIpv6Enable setter writes.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

        ''' <summary>
        ''' Ipv6Address
        ''' </summary>
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property


        ''' <summary>
        ''' Ipsec
        ''' </summary>
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            ' The new instance starts with its own default nested objects, but every field is
            ' overwritten below.
            Dim objTcpipGeneral As New CTcpipGeneral

            With objTcpipGeneral
                .Enable = Enable
                ' Each nested setting is replaced by whatever its own Copy returns, not by the
                ' same reference as in this instance.
                .Address = Address.Copy()
                .Dns = Dns.Copy()
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy()
                .Ipsec = Ipsec.Copy()

            End With
            Return objTcpipGeneral
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            ' String.Equals is ordinal and case-sensitive, so Ipv6Enable "on" against "On" returns
            ' False even though IsIpv6Enable reads False for one and True for the other. There is
            ' no Nothing check, so objInfo and the fields of Me must be non-Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.Address.Equals(.Address) Then
                    Return False
                ElseIf Not Me.Dns.Equals(.Dns) Then
                    Return False
                ElseIf Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then
                    Return False
                ElseIf Not Me.Ipv6Address.Equals(.Ipv6Address) Then
                    Return False
                ElseIf Not Me.Ipsec.Equals(.Ipsec) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' IsIpv6Enable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" gives True; "on", "Off", "" and Nothing all give False,
                ' and Nothing does not throw because VB string comparison treats it as "".
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' After any Set, Ipv6Enable holds exactly "On" or "Off", whatever text it held
                ' before.
                If Value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CTcpSocket
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CTcpSocket

#Region "Variable"

        Private myEnable As String = "False"                ' Nullable
        ''' <summary>
        ''' Port numbers stay as text, so "" is the unset default and Equals compares ports
        ''' character by character: "80" and "080" differ.
        ''' </summary>
        Private myPortNo As String = ""                     ' Nullable
        ''' <summary>
        ''' Boolean False assigned to a String becomes "False", the same text as myEnable's literal
        ''' default. A new instance therefore reads IsUserSslTsl and IsAsciiMode as False without
        ''' throwing.
        ''' </summary>
        Private myUserSslTsl As String = False              ' Nullable
        Private mySslPortNo As String = ""                  ' Nullable
        Private myAsciiMode As String = False               ' Nullable
        Private myAsciiModePortNo As String = ""            ' Nullable

#End Region

#Region "Property"

        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' Nullable
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' UserSslTsl
        ''' Nullable
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        ''' <summary>
        ''' SslPortNo
        ''' Nullable
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' AsciiMode
        ''' Nullable
        ''' </summary>
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property


        ''' <summary>
        ''' AsciiModePortNo
        ''' Nullable
        ''' </summary>
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTcpSocket
            ' All six fields are strings, so the copy takes the same text directly and needs no
            ' nested Copy calls.
            Dim objTcpSocket As New CTcpSocket

            With objTcpSocket
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return objTcpSocket
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            ' The comparison runs in the order the fields are declared and stops at the first
            ' ordinal mismatch. objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                ElseIf Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                ElseIf Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                ElseIf Not Me.AsciiMode.Equals(.AsciiMode) Then
                    Return False
                ElseIf Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text ("0" gives False, "1"
                ' gives True). Text such as "" or "On", set through Enable or read from XML, makes
                ' this getter throw InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False". Example: if XML loaded "true", IsEnable reads
                ' True, but Equals against a copy that was set through IsEnable = True finds
                ' "true" <> "True" and returns False.
                myEnable = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' IsUserSslTsl
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' The same conversion rules as IsEnable apply, so the getter throws if UserSslTsl
                ' holds non-Boolean text.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' IsAsciiMode
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' The same conversion rules apply to AsciiMode; AsciiModePortNo is not checked
                ' against this flag anywhere here.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property

    End Class


    '***************************************************************************    
    ' Class/Module Name     :    CUserList
    '***************************************************************************   
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CUserList
        Inherits CollectionBase

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild the collection.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Item
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                ' The index must be in the range 0 to Count-1, or CollectionBase throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CSnmpUser)
            End Get
            Set(ByVal Value As CSnmpUser)
                List(index) = Value
            End Set
        End Property


        ''' <summary>
        ''' Add
        ''' </summary>
        Public Function Add(ByVal value As CSnmpUser) As Integer
            ' Duplicates are accepted; the returned position is Count-1 after the add.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            ' Returns -1 when the value is not in the list.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CSnmpUser)
            ' Removes only the first occurrence; CollectionBase throws ArgumentException when the
            ' value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CUserList
            ' Order is kept and each element goes through CSnmpUser.Copy; an empty list gives an
            ' empty list.
            Dim objCollection As New CUserList

            For i As Integer = 0 To Count - 1
                objCollection.Add(Me(i).Copy())
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            ' Nothing is treated as unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking the count first keeps objInfo.Item(i) in range inside the loop.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' The comparison is by position, so two lists with the same users in a different
                ' order are unequal. The call goes to the other list's element's Equals.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True

        End Function


        ''' <summary>
        ''' GetItemByAccessType
        ''' ReadWrite / ReadOnly
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            ' Returns the first user whose AccessType matches; a later user with the same
            ' AccessType is never returned. Returns Nothing when none matches.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).AccessType = _AccessType Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' GetIndexByAccessTypeIndex
        ''' ReadWrite / ReadOnly
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' The same scan as GetItemByAccessType, but it returns the position, or -1 when no
            ' user matches, for use with Item, Insert and similar index-based calls.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' IsSetPassword
        ''' </summary>
        Public Function IsSetPassword() As Boolean

            Dim aSnmpUser As CSnmpUser

            ' The list is expected to hold a "ReadWrite" user; if GetItemByAccessType returns
            ' Nothing, reading its properties throws NullReferenceException. Or evaluates both
            ' flags before testing.
            aSnmpUser = GetItemByAccessType("ReadWrite")
            If aSnmpUser.IsEnableAuthPassword = True Or _
             aSnmpUser.IsEnablePrivacyPassword = True Then
                Return True
            End If

            ' This is reached only when the ReadWrite user has neither password flag set, and it
            ' expects a "ReadOnly" user under the same rule.
            aSnmpUser = GetItemByAccessType("ReadOnly")
            If aSnmpUser.IsEnableAuthPassword = True Or _
             aSnmpUser.IsEnablePrivacyPassword = True Then
                Return True
            End If

            ' False means both users were found and none of their four flags is set.
            Return False
        End Function

    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CWindowsNetwork
    '***************************************************************************   
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CWindowsNetwork

#Region "Variable"

        ''' <summary>
        ''' Empty-string defaults let Equals call .Equals on these fields of a fresh instance
        ''' without a Nothing check.
        ''' </summary>
        Private myWorkGroup As String = ""                  ' Nullable
        Private myHost As String = ""                       ' Nullable
        Private myComment As String = ""                    ' Nullable

        ''' <summary>
        ''' Created eagerly for the same reason as in CTcpipGeneral: Copy and Equals dereference
        ''' them without checks.
        ''' </summary>
        Private myScanFunction As New CScanFunction
        Private myPrintFunction As New CPrintFunction

        Private myWins As New CWins

        ''' <summary>
        ''' Initialised from Boolean False, giving "False". This field has no public property, so
        ''' XmlSerializer does not write it, and Equals below does not compare it. Copy carries it
        ''' through IsEnable, its only access.
        ''' </summary>
        Private myEnable As String = False                  ' Nullable

#End Region

#Region "Property"

        ''' <summary>
        ''' WorkGroup
        ''' Nullable
        ''' </summary>
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Host
        ''' Nullable
        ''' </summary>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' Comment
        ''' Nullable
        ''' </summary>
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property


        ''' <summary>
        ''' ScanFunction
        ''' </summary>
        Public Property ScanFunction() As CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintFunction
        ''' </summary>
        Public Property PrintFunction() As CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal Value As CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Wins
        ''' </summary>
        Public Property Wins() As CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As CWins)
                myWins = Value
            End Set
        End Property


#End Region


        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            Dim objWindowsNetwork As New CWindowsNetwork

            With objWindowsNetwork
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                ' These calls have no parentheses; VB calls the parameterless Copy method all the
                ' same.
                .ScanFunction = ScanFunction.Copy
                .PrintFunction = PrintFunction.Copy
                .Wins = Wins.Copy
                ' Goes through the Boolean, so the copy's myEnable is rebuilt by CStr as "True" or
                ' "False".
                .IsEnable = IsEnable
            End With
            Return objWindowsNetwork
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            ' Ordinal comparison that stops at the first mismatch; objInfo and the string fields
            ' of Me must be non-Nothing.
            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then
                    Return False
                ElseIf Not Me.Host.Equals(.Host) Then
                    Return False
                ElseIf Not Me.Comment.Equals(.Comment) Then
                    Return False
                ElseIf Not Me.ScanFunction.Equals(.ScanFunction) Then
                    Return False
                ElseIf Not Me.PrintFunction.Equals(.PrintFunction) Then
                    Return False
                ElseIf Not Me.Wins.Equals(.Wins) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' myEnable is written only by its initializer and by the setter below, so it
                ' always holds "True" or "False" and CBool cannot throw here, unlike
                ' CTcpSocket.IsEnable.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
