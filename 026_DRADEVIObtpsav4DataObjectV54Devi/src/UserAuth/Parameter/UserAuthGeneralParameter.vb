' Holds user-authentication settings as string-valued objects that XmlSerializer can read and
' write: a date and time with a nested time zone, a date/time control wrapper, extension entries,
' IP address range filtering, LDAP server connection details and LDAP bind credentials. Each class
' offers a Copy that builds a new instance field by field and rebuilds nested objects through
' their own Copy methods. Each class also offers an Equals overload that compares fields in
' declaration order and returns False at the first mismatch. String comparisons are ordinal and
' case-sensitive, so "on" and "On" differ. Most Equals overloads read the argument through a With
' block, so it must not be Nothing; only the range list checks for Nothing.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Date and Time Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CDateAndTime
        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing, so Copy and Equals can
        ''' call String methods on a freshly constructed instance without a null check.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
        Private myHour As String = ""
        Private myMinute As String = ""
        ''' <summary>
        ''' The time zone is created eagerly because Copy and Equals call into it unconditionally;
        ''' assigning Nothing through TimeZone makes both fail.
        ''' </summary>
        Private myTimeZone As New CDateAndTimeZone()
        ''' <summary>
        ''' Year
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property
        ''' <summary>
        ''' Month
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property
        ''' <summary>
        ''' Day
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property
        ''' <summary>
        ''' Hour
        ''' </summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property
        ''' <summary>
        ''' Minute
        ''' </summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property
        ''' <summary>
        ''' Time Zone
        ''' </summary>
        Public Property TimeZone() As CDateAndTimeZone
            Get
                Return myTimeZone
            End Get
            Set(ByVal value As CDateAndTimeZone)
                myTimeZone = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTime
            ' Strings are immutable, so assigning them shares nothing that can change. The time
            ' zone is cloned, so editing the copy's zone leaves this one unchanged.
            Dim objCopy As New CDateAndTime()
            With objCopy
                .Year = Year
                .Month = Month
                .Day = Day
                .Hour = Hour
                .Minute = Minute
                .TimeZone = TimeZone.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTime) As Boolean
            With objInfo
                ' The text is compared, not the number it spells. For example, Hour "9" against
                ' Hour "09" returns False at the Hour check even though both name the same hour.
                If Not Year.Equals(.Year) Then Return False
                If Not Month.Equals(.Month) Then Return False
                If Not Day.Equals(.Day) Then Return False
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
                ' This delegates to CDateAndTimeZone.Equals, which compares Hour and then Minute.
                If Not TimeZone.Equals(.TimeZone) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Date and Time Control Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeControl
        ''' <summary>
        ''' Value starts as an empty CDateAndTime so Copy can call Value.Copy() right away.
        ''' </summary>
        Private myValue As New CDateAndTime()
        ''' <summary>
        ''' DisplyType and DefaultType are free text; no allowed values are checked anywhere in this
        ''' class.
        ''' </summary>
        Private myDisplyType As String = ""
        Private myDefaultType As String = ""
        ''' <summary>
        ''' Date and Time Value
        ''' </summary>
        Public Property Value() As CDateAndTime
            Get
                Return myValue
            End Get
            Set(ByVal value As CDateAndTime)
                myValue = value
            End Set
        End Property
        ''' <summary>
        ''' Display Type
        ''' </summary>
        Public Property DisplyType() As String
            Get
                Return myDisplyType
            End Get
            Set(ByVal value As String)
                myDisplyType = value
            End Set
        End Property
        ''' <summary>
        ''' Default Type
        ''' </summary>
        Public Property DefaultType() As String
            Get
                Return myDefaultType
            End Get
            Set(ByVal value As String)
                myDefaultType = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTimeControl
            Dim objCopy As New CDateAndTimeControl()
            With objCopy
                ' Cloning Value also clones its time zone, so the copy is independent down to the
                ' zone's Hour and Minute.
                .Value = Value.Copy()
                .DisplyType = DisplyType
                .DefaultType = DefaultType
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeControl) As Boolean
            With objInfo
                ' The value comparison walks all six date/time fields before either type string is
                ' looked at.
                If Not Value.Equals(.Value) Then Return False
                If Not DisplyType.Equals(.DisplyType) Then Return False
                If Not DefaultType.Equals(.DefaultType) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Time Zone Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeZone
        ''' <summary>
        ''' Hour and Minute are held as text and are never parsed; Copy and Equals treat them as
        ''' opaque strings.
        ''' </summary>
        Private myHour As String = ""
        Private myMinute As String = ""
        ''' <summary>
        ''' Hour
        ''' </summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property
        ''' <summary>
        ''' Minute
        ''' </summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTimeZone
            Dim objCopy As New CDateAndTimeZone()
            With objCopy
                .Hour = Hour
                .Minute = Minute
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeZone) As Boolean
            With objInfo
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Extension Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CExtensionSetting
        ''' <summary>
        ''' Id, Type and Name are copied and compared as a unit, so two entries with the same Id but
        ''' a different Name are unequal.
        ''' </summary>
        Private myId As String = ""
        Private myType As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Id
        ''' </summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property
        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' Name
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CExtensionSetting
            Dim objCopy As New CExtensionSetting()
            With objCopy
                .Id = Id
                ' The brackets let the property use the reserved word Type as its name; after the
                ' dot in the With block, .Type needs no brackets.
                .Type = [Type]
                .Name = Name
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CExtensionSetting) As Boolean
            With objInfo
                ' Id is checked first, then Type, then Name; the first difference ends the
                ' comparison.
                If Not Id.Equals(.Id) Then Return False
                If Not [Type].Equals(.Type) Then Return False
                If Not Name.Equals(.Name) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' IP Address Range List
    ''' </summary>
    <XmlType(TypeName:="IPAddressRangeList")> _
    Public Class CIPAddressRangeList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Elements live in CollectionBase's inner list, and the getter casts them back to
        ''' CAddressRange. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                Return CType(MyBase.List(index), CAddressRange)
            End Get
            Set(ByVal value As CAddressRange)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' This returns the position of the appended range, which equals the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CAddressRange) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains search with the element's Equals(Object). Whether two
        ''' distinct but identical ranges match therefore depends on how CAddressRange defines that
        ''' method.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            Return List.IndexOf(value)
        End Function

        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAddressRange)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAddressRange) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CIPAddressRangeList
            Dim objCopy As New CIPAddressRangeList()
            Dim i As Integer
            ' Each element is cloned through its own Copy and added in the same order, so index i
            ' of the copy matches index i of this list. An empty list yields an empty copy.
            For i = 0 To Count - 1
                objCopy.Add(Me(i).Copy())
            Next
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeList) As Boolean
            Dim i As Integer
            ' Unlike the other Equals overloads in this file, a Nothing argument returns False
            ' instead of being dereferenced.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are never equal. For example, 2 ranges against 3 returns
            ' False before any element is compared.
            If Not objInfo.Count = Count Then
                Return False
            End If
            For i = 0 To Count - 1
                ' The comparison is positional, so the same ranges in a different order make the
                ' lists unequal.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' IP Address Range Settings
    ''' </summary>
    <XmlType(TypeName:="IPAddressRangeSettings")> _
    Public Class CIPAddressRangeSettings
        ''' <summary>
        ''' The filter state is stored as text so it serializes as "On" or "Off". It starts as
        ''' "Off"; the constant can be used here because constants are available before field
        ''' initializers run.
        ''' </summary>
        Private myIPFilterAllow As String = COMMON_OFF
        ''' <summary>
        ''' The list starts empty, so Copy and Equals find a list even before any range is added.
        ''' </summary>
        Private myIPAddressRangeList As New CIPAddressRangeList()
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' IP Address Range
        ''' </summary>
        Public Property IPFilterAllow() As String
            Get
                Return myIPFilterAllow
            End Get
            Set(ByVal value As String)
                myIPFilterAllow = value
            End Set
        End Property
        ''' <summary>
        ''' IP Address Range List
        ''' </summary>
        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return myIPAddressRangeList
            End Get
            Set(ByVal value As CIPAddressRangeList)
                myIPAddressRangeList = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CIPAddressRangeSettings
            Dim objCopy As New CIPAddressRangeSettings()
            With objCopy
                .IPFilterAllow = IPFilterAllow
                ' The range list is cloned, so ranges added to the copy never appear in this
                ' instance.
                .IPAddressRangeList = IPAddressRangeList.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeSettings) As Boolean
            With objInfo
                ' The flag text is compared first, so "On" against "on" is already a mismatch.
                If Not IPFilterAllow.Equals(.IPFilterAllow) Then Return False
                ' Ranges only count when the filter is On. Two Off settings with different lists
                ' compare equal: Off with 3 ranges against Off with none returns True. Only this
                ' instance's flag is read, but the two flags already match at this point.
                If IsIPFilterAllow Then
                    If Not IPAddressRangeList.Equals(.IPAddressRangeList) Then Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Access to serialize IPFilterAllow Variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property IsIPFilterAllow() As Boolean
            Get
                ' XmlIgnore keeps this Boolean view out of the XML, so only the IPFilterAllow
                ' string is written. Empty text, Nothing and any text other than exactly "On" all
                ' read as False.
                If String.IsNullOrEmpty(myIPFilterAllow) Then
                    Return False
                ElseIf myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing maps back to the two constants. Reading odd text such as "on" and then
                ' writing the result back therefore stores "Off".
                If value Then
                    myIPFilterAllow = COMMON_ON
                Else
                    myIPFilterAllow = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' LDAP Server Infomaiton
    ''' </summary>
    <XmlType(TypeName:="LdapServerInfo")> _
    Public Class CLdapServerInfo
        ''' <summary>
        ''' The defaults are the standard LDAP ports, 389 plain and 636 over SSL, with a timeout of
        ''' "60" and SASL authentication. Every value, including numbers and the SSL flag, is kept
        ''' as text.
        ''' </summary>
        Private myServerAddress As String = ""
        ''' <summary>
        ''' The SSL flag is stored as the Boolean text "False" or "True" so that IsSslOn can convert
        ''' it with CBool.
        ''' </summary>
        Private mySslOn As String = "False"
        Private myPortNo As String = "389"
        Private mySslPortNo As String = "636"
        Private myAuthenticationMethod As String = AuthenticationMethod_Sasl
        Private myTimeOut As String = "60"
        Private mySearchBase As String = ""
        Private mySearchAttribute As String = ""
        ''' <summary>
        ''' These settings are created eagerly because Copy and Equals call into them and fail if
        ''' the field is set to Nothing.
        ''' </summary>
        Private mySearchAttributeAuth As New CSearchAttributeAuth()
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
        ''' <summary>
        ''' The ServerAddress of Ldap server
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>
        ''' The Ssl of Ldap server 
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property
        ''' <summary>
        ''' The PortNo of Ldap server
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' The Ssl PortNo of Ldap server
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' The Authentication Method of Ldap server
        ''' </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        ''' <summary>
        ''' The TimeOut of Ldap server
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' The SearchBase of Ldap server
        ''' </summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        ''' <summary>
        ''' The SearchAttribute of Ldap server
        ''' </summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' The SearchAttributeAuth of Ldap server
        ''' </summary>
        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal value As CSearchAttributeAuth)
                mySearchAttributeAuth = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Return Object Type of CLdapServerInfo</returns>
        Public Function Copy() As CLdapServerInfo
            Dim objCopy As New CLdapServerInfo()
            With objCopy
                ' PortNo and SslPortNo are both copied whatever SslOn says; nothing here chooses
                ' between them.
                .ServerAddress = ServerAddress
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .TimeOut = TimeOut
                .SearchBase = SearchBase
                .SearchAttribute = SearchAttribute
                ' The search-attribute settings are rebuilt through their own Copy rather than
                ' shared.
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo">Object Type of CLdapServerInfo</param>
        ''' <returns>True. Success, False. Failure</returns>
        Public Overloads Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            With objInfo
                ' All nine fields take part, including both port numbers regardless of the SSL
                ' flag. "389" and " 389" differ because the text is compared.
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not SearchAttributeAuth.Equals(.SearchAttributeAuth) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Access to serialize sslOn Variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" in any letter case convert,
                ' and numeric text such as "0" converts as well. Empty or other text raises
                ' InvalidCastException.
                Return CBool(mySslOn)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so the setter always stores text that
                ' CBool can read back.
                mySslOn = CStr(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' LDAP information pass on the Active Directory Servers
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="LdapUser")> _
    Public Class CLdapUser
        ''' <summary>
        ''' Credentials are held and copied as plain strings, and Equals compares the password text
        ''' too.
        ''' </summary>
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myDomainName As String = ""
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' The User of Ldap server
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        ''' <summary>
        ''' The Password of Ldap server
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' The DomainName of Ldap server
        ''' </summary>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Return Object Type of CLdapUser</returns>
        Public Function Copy() As CLdapUser
            Dim objCopy As New CLdapUser()
            With objCopy
                .User = User
                .Password = Password
                .DomainName = DomainName
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo">Object Type of CLdapUser</param>
        ''' <returns>True. Success, False. Failure</returns>
        Public Overloads Function Equals(ByVal objInfo As CLdapUser) As Boolean
            With objInfo
                ' User, Password and DomainName must all match exactly, including letter case.
                If Not User.Equals(.User) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not DomainName.Equals(.DomainName) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
