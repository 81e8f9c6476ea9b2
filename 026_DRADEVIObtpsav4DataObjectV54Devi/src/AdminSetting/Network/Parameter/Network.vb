' Models network administration settings as XML-serializable objects: IPv6 admission and rejection
' ranges, LDAP servers, LPR queues, mail-receive printing, and SMTP authentication. The non-list
' classes share one pattern. A parameterless constructor sets defaults and creates any child
' objects. Copy builds a new instance from this one's strings and the Copy of each object-valued
' property. A typed Equals compares property by property and stops at the first difference. Most
' on/off state is kept as strings for the XML and exposed through XmlIgnore Boolean properties.
' The CollectionBase lists add typed members and extend Copy and Equals element by element, in
' list order.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
#Region "OPTION:IPv6Admission"
    ''' <summary>
    ''' Pairs an Enable string with a range list, serialized under the type name IPv6Admission.
    ''' Enable is what the XML carries and IsEnable is the Boolean view of the same field.
    ''' GetItemByIndex looks up one range by its Index text.
    ''' </summary>
    <XmlType(TypeName:="IPv6Admission")> _
    Public Class CIPv6Admission
        ' Constant
        Public Const AddressRangeList_MAX As Integer = 5
        ''' <summary>
        ''' Public, so the Boolean property and outside callers use the same two spellings. Matching
        ''' in IsEnable is exact and case-sensitive, so "on" or "ON" reads as disabled.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ' Functions for serialization
        Public Sub New()
            ' XmlSerializer needs this parameterless constructor. Values set here are what a
            ' deserialized object keeps when the XML leaves an element out, so a missing Enable
            ' means "Off" and the range list is not Nothing right after construction.
            myEnable = COMMON_OFF
            myAddressRangeList = New CFilteringAddressRangeList
        End Sub

#Region "Property"
        ' Eneble
        Private myEnable As String
        ''' <summary>
        ''' The setter does no validation: any text is stored and written to XML as is, and IsEnable
        ''' treats every value other than "On" as disabled.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' XElement:AddressRangeList
        Private myAddressRangeList As CFilteringAddressRangeList
        ''' <summary>
        ''' The setter keeps the reference it is given, so the caller and this object then share one
        ''' list. Assigning Nothing makes Copy, Equals and GetItemByIndex raise
        ''' NullReferenceException.
        ''' </summary>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property
#End Region

#Region "Property for Serialize"
        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading normalizes a Nothing or empty Enable to "Off" and stores it back, so a
                ' getter call can change what Enable returns and what gets serialized afterwards.
                ' VB's = compares Nothing as an empty string, so Nothing already passes the first
                ' test and OrElse skips the Length call.
                If myEnable = Nothing OrElse _
                    myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Exact match: "On" gives True, while "Off", "True", "on" or any other text gives
                ' False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so after IsEnable = True the
                ' Enable string reads "On".
                If Value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Starts from a fresh instance so its defaults are overwritten, reuses the immutable
        ''' Enable string, and puts the range list's own Copy in place of the shared reference.
        ''' AddressRangeList must not be Nothing.
        ''' </summary>
        Public Function Copy() As CIPv6Admission
            Dim tmpData As CIPv6Admission = New CIPv6Admission
            With tmpData
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return tmpData
        End Function
        ''' <summary>
        ''' A typed overload, not an override of Object.Equals, so collections and code holding the
        ''' value as Object still compare by reference. Enable uses case-sensitive String.Equals and
        ''' the list uses its own Equals. A Nothing argument or a Nothing Enable on this side raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPv6Admission) As Boolean
            Dim obj As CIPv6Admission = CType(objInfo, CIPv6Admission)
            If Not Enable.Equals(obj.Enable) Then Return False
            If Not AddressRangeList.Equals(obj.AddressRangeList) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Linear scan in list order that returns the first range whose Index text equals _Index
        ''' under VB's = operator. It returns Nothing when the list is empty or nothing matches.
        ''' Example: with ranges indexed "1", "2", "3", passing "2" returns the second element and
        ''' "4" returns Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            For i As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(i).Index = _Index Then
                    Return myAddressRangeList(i)
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class
#End Region

#Region "OPTION:REJECTION"
    ''' <summary>
    ''' Same members and behavior as CIPv6Admission, serialized under the type name IPv6Rejection;
    ''' only the starting Enable value differs.
    ''' </summary>
    <XmlType(TypeName:="IPv6Rejection")> _
    Public Class CIPv6Rejection
        ' Constant
        Public Const AddressRangeList_MAX As Integer = 5
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ' Functions for serialization
        Public Sub New()
            ' A new instance starts with Enable = "False". IsEnable reads that as False since only
            ' "On" counts, and the first IsEnable assignment replaces it with "On" or "Off".
            myEnable = "False"
            myAddressRangeList = New CFilteringAddressRangeList
        End Sub

#Region "Property"
        ' Eneble
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' XElement:AddressRangeList
        Private myAddressRangeList As CFilteringAddressRangeList
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property
#End Region

#Region "Property for Serialize"
        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same read-time normalization as the admission class: Nothing or empty becomes
                ' "Off" in the field. The "False" default is left as it is and reads as disabled.
                If myEnable = Nothing OrElse _
                    myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Reuses the Enable string and gives the clone its own range list through that list's
        ''' Copy.
        ''' </summary>
        Public Function Copy() As CIPv6Rejection
            Dim tmpData As CIPv6Rejection = New CIPv6Rejection
            With tmpData
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return tmpData
        End Function
        ''' <summary>
        ''' Compares Enable case-sensitively, then the range lists. Both sides need a non-Nothing
        ''' Enable and list.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPv6Rejection) As Boolean
            Dim obj As CIPv6Rejection = CType(objInfo, CIPv6Rejection)
            If Not Enable.Equals(obj.Enable) Then Return False
            If Not AddressRangeList.Equals(obj.AddressRangeList) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Returns the first range with a matching Index, or Nothing, with the same search as the
        ''' admission class.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            For i As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(i).Index = _Index Then
                    Return myAddressRangeList(i)
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class
#End Region

#Region "OPTION:LDAP"
    ''' <summary>
    ''' One LDAP server entry: address and ports, SSL and referral flags, bind and search settings,
    ''' and five child objects. Most scalars are strings so they serialize as text. The setters
    ''' accept any value, and the constant groups give spellings for AuthenticationMethod,
    ''' ServerAuthenticationMethod and LdapSearch.
    ''' </summary>
    Public Class CLdapServer
        ' Constant
        Public Const AuthenticationMethod_Anonymous As String = "Anonymous"
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
        Public Const AuthenticationMethod_ActiveDirectory As String = "ActiveDirectory"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        Public Const ServerAuthenticationMethod_SetValue As String = "SetValue"
        Public Const ServerAuthenticationMethod_UserAuth As String = "UserAuth"
        Public Const ServerAuthenticationMethod_DynamicAuth As String = "DynamicAuth"

        Public Const LdapSearch_Uid As String = "Uid"
        Public Const LdapSearch_DisplayName As String = "DisplayName"
        Public Const LdapSearch_Unidentified As String = "Unidentified"

        ' Functions for serialization
        Public Sub New()
            myIndex = ""
            myServerName = ""
            myServerAddress = ""
            ' mySslOn is a String, so VB converts True to the text "True" here; IsSslOn turns it
            ' back with CBool.
            mySslOn = True
            myVerificationStrength = New CVerificationStrength
            myPortNo = ""
            mySslPortNo = ""
            ' Defaults are an anonymous bind, the SetValue server authentication mode and Uid
            ' search, with blank strings elsewhere.
            myAuthenticationMethod = AuthenticationMethod_Anonymous
            myServerAuthenticationMethod = ServerAuthenticationMethod_SetValue
            myReferral = False
            myTimeOut = ""
            myLdapSearch = LdapSearch_Uid
            ' Child objects are created up front because Copy and Equals call into each of them
            ' without a Nothing check.
            myDefaultSearchCondition = New CDefaultSearchCondition
            myAuthenticationUserList = New CAuthenticationUserList
            mySearchBase = ""
            myMaxResult = ""
            mySearchAttributeAuth = New CAdminSearchAttributeAuth
            myAutoLdapSearch = New CAutoLdapSearch
        End Sub

        ''' <summary>
        ''' Blank by default. Equals includes it, so two entries with the same settings but
        ''' different Index text are unequal.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private myIndex As String

        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        Private myServerName As String

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Private myServerAddress As String

        ''' <summary>
        ''' Declared String although the constructor and IsSslOn assign Booleans, which arrive as
        ''' "True" or "False". Any text set here must be something CBool accepts before IsSslOn is
        ''' read.
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        Private mySslOn As String

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        Private myVerificationStrength As CVerificationStrength

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Private mySslPortNo As String

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        Private myAuthenticationMethod As String

        Public Property ServerAuthenticationMethod() As String
            Get
                Return myServerAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myServerAuthenticationMethod = Value
            End Set
        End Property
        Private myServerAuthenticationMethod As String

        ''' <summary>
        ''' Holds "True" or "False" text when set through the constructor or IsReferral; the same
        ''' CBool rule as SslOn applies.
        ''' </summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property
        Private myReferral As String

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Private myTimeOut As String

        Public Property LdapSearch() As String
            Get
                Return myLdapSearch
            End Get
            Set(ByVal Value As String)
                myLdapSearch = Value
            End Set
        End Property
        Private myLdapSearch As String

        Public Property DefaultSearchCondition() As CDefaultSearchCondition
            Get
                Return myDefaultSearchCondition
            End Get
            Set(ByVal Value As CDefaultSearchCondition)
                myDefaultSearchCondition = Value
            End Set
        End Property
        ' XElement
        Private myDefaultSearchCondition As CDefaultSearchCondition

        Public Property AuthenticationUserList() As CAuthenticationUserList
            Get
                Return myAuthenticationUserList
            End Get
            Set(ByVal Value As CAuthenticationUserList)
                myAuthenticationUserList = Value
            End Set
        End Property
        Private myAuthenticationUserList As CAuthenticationUserList

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        Private mySearchBase As String

        Public Property MaxResult() As String
            Get
                Return myMaxResult
            End Get
            Set(ByVal Value As String)
                myMaxResult = Value
            End Set
        End Property
        Private myMaxResult As String

        ''' <summary>
        ''' XmlElement fixes the element name to SearchAttributeAuth, whatever type name
        ''' CAdminSearchAttributeAuth declares for itself.
        ''' </summary>
        <XmlElement(ElementName:="SearchAttributeAuth")> _
        Public Property SearchAttributeAuth() As CAdminSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CAdminSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set
        End Property
        Private mySearchAttributeAuth As CAdminSearchAttributeAuth

        Public Property AutoLdapSearch() As CAutoLdapSearch
            Get
                Return myAutoLdapSearch
            End Get
            Set(ByVal Value As CAutoLdapSearch)
                myAutoLdapSearch = Value
            End Set
        End Property
        Private myAutoLdapSearch As CAutoLdapSearch

        ''' <summary>
        ''' Builds a fresh entry, reuses each string and replaces every object-valued property with
        ''' the result of its own Copy. Any of the five children being Nothing raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CLdapServer
            Dim tmpData As CLdapServer = New CLdapServer
            With tmpData
                .Index = Index
                .ServerName = ServerName
                .ServerAddress = ServerAddress
                ' Assignment order is free here: each line sets only its own field and no setter
                ' has side effects.
                .VerificationStrength = VerificationStrength.Copy()
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .ServerAuthenticationMethod = ServerAuthenticationMethod
                .Referral = Referral
                .TimeOut = TimeOut
                .LdapSearch = LdapSearch
                .DefaultSearchCondition = DefaultSearchCondition.Copy()
                .AuthenticationUserList = AuthenticationUserList.Copy()
                .SearchBase = SearchBase
                .MaxResult = MaxResult
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
                .AutoLdapSearch = AutoLdapSearch.Copy()
            End With
            Return tmpData
        End Function

        ''' <summary>
        ''' Compares every property in a fixed order and returns False at the first mismatch;
        ''' strings use case-sensitive String.Equals and children their own Equals. Example: two
        ''' entries differing only in PortNo, "389" against "636", pass the first five checks and
        ''' fail at PortNo. This side's properties and the argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdapServer) As Boolean
            Dim obj As CLdapServer = CType(objInfo, CLdapServer)
            If Not Index.Equals(obj.Index) Then Return False
            If Not ServerName.Equals(obj.ServerName) Then Return False
            If Not ServerAddress.Equals(obj.ServerAddress) Then Return False
            ' This is a text comparison, so "True" and "true" are unequal here even though IsSslOn
            ' reads both as True.
            If Not SslOn.Equals(obj.SslOn) Then Return False
            If Not VerificationStrength.Equals(obj.VerificationStrength) Then Return False
            If Not PortNo.Equals(obj.PortNo) Then Return False
            If Not SslPortNo.Equals(obj.SslPortNo) Then Return False
            If Not AuthenticationMethod.Equals(obj.AuthenticationMethod) Then Return False
            If Not ServerAuthenticationMethod.Equals(obj.ServerAuthenticationMethod) Then Return False
            If Not Referral.Equals(obj.Referral) Then Return False
            If Not TimeOut.Equals(obj.TimeOut) Then Return False
            If Not LdapSearch.Equals(obj.LdapSearch) Then Return False
            If Not DefaultSearchCondition.Equals(obj.DefaultSearchCondition) Then Return False
            If Not AuthenticationUserList.Equals(obj.AuthenticationUserList) Then Return False
            If Not SearchBase.Equals(obj.SearchBase) Then Return False
            If Not MaxResult.Equals(obj.MaxResult) Then Return False
            If Not SearchAttributeAuth.Equals(obj.SearchAttributeAuth) Then Return False
            If Not AutoLdapSearch.Equals(obj.AutoLdapSearch) Then Return False
            Return True
        End Function

#Region "Property for Serialize"
        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' CBool parses the text: "True" or "False" in any letter case, or a number where
                ' zero is False and anything else True. Other text, such as "On", raises
                ' InvalidCastException.
                Return CBool(mySslOn)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", which the
                ' getter reads back.
                mySslOn = Value
            End Set
        End Property

        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Same parsing rules as IsSslOn, applied to the Referral text.
                Return CBool(myReferral)
            End Get
            Set(ByVal Value As Boolean)
                myReferral = Value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Typed list of LDAP server entries built on CollectionBase, serialized under the type name
    ''' ServerList. XmlSerializer writes it through the Integer indexer and rebuilds it through Add.
    ''' </summary>
    <XmlType(TypeName:="ServerList")> _
    Public Class CLDAPServerList
        Inherits CollectionBase

        <XmlElement(ElementName:="Server")> _
        Public Default Property Item(ByVal index As Integer) As CLdapServer
            Get
                ' The getter casts the stored object back to CLdapServer. An index outside 0 to
                ' Count - 1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(List.Item(index), CLdapServer)
            End Get
            Set(ByVal Value As CLdapServer)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends and returns the new item's position, which is the Count before the call: adding
        ''' to a two-item list returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CLdapServer) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The inner list matches with the virtual Object.Equals, which the typed Equals of
        ''' CLdapServer does not override. So only the same instance is found, never an equal copy,
        ''' and the result is -1 when absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CLdapServer) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Later items move up one place; an index equal to Count appends.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLdapServer)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by instance, in the same way as IndexOf.
        ''' </summary>
        Public Sub Remove(ByVal value As CLdapServer)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CLdapServer) As Boolean
            Return (List.Contains(value))
        End Function

        ' Create clone data
        Public Function Copy() As CLDAPServerList
            ' Fills a new list with each server's Copy in the same order, so the clone holds its
            ' own CLdapServer objects. An empty list gives an empty list.
            Dim tmpColl As CLDAPServerList = New CLDAPServerList

            ' Create enough items
            For i As Integer = 0 To Count - 1
                tmpColl.Add(Item(i).Copy())
            Next

            Return tmpColl
        End Function

        ' Compares two result displayed information list
        Public Function Equals(ByVal objInfo As CLDAPServerList) As Boolean
            ' Returns False for Nothing or a different Count, then compares position by position.
            ' So the same servers in another order are unequal: [A, B] against [B, A] fails at
            ' index 0.
            Dim obj As CLDAPServerList = CType(objInfo, CLDAPServerList)

            ' Check null
            If obj Is Nothing Then
                Return False
            End If

            ' Check length of collection
            If Not obj.Count = Count Then
                Return False
            End If

            ' Check each item of collection
            For i As Integer = 0 To Count - 1
                ' Calls the argument item's typed Equals with this list's item; a Nothing element
                ' on either side raises NullReferenceException.
                If Not obj.Item(i).Equals(Item(i)) Then Return False
            Next

            Return True
        End Function
    End Class
#End Region

#Region "OPTION:LPR"
    ''' <summary>
    ''' One LPR queue entry made of three strings. With no XmlType attribute it serializes under its
    ''' class name, and unlike most classes here its Enable has no Boolean view.
    ''' </summary>
    Public Class CLprQueue
        ' Functions for serialization
        Public Sub New()
            myIndex = ""
            ' Enable starts as the text "False"; callers read and write that string directly.
            myEnable = "False"
            myName = ""
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private myIndex As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String

        ''' <summary>
        ''' All three properties are immutable strings, so copying the references yields an
        ''' independent entry.
        ''' </summary>
        Public Function Copy() As CLprQueue
            Dim tmpData As CLprQueue = New CLprQueue
            With tmpData
                .Index = Index
                .Enable = Enable
                .Name = Name
            End With
            Return tmpData
        End Function

        ''' <summary>
        ''' Compares Index, Enable and Name case-sensitively, in that order. This side's three
        ''' strings and the argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLprQueue) As Boolean
            Dim obj As CLprQueue = CType(objInfo, CLprQueue)
            If Not Index.Equals(obj.Index) Then Return False
            If Not Enable.Equals(obj.Enable) Then Return False
            If Not Name.Equals(obj.Name) Then Return False
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Same typed CollectionBase wrapper as the server list, holding CLprQueue items under the type
    ''' name QueueList.
    ''' </summary>
    <XmlType(TypeName:="QueueList")> _
    Public Class CLprQueueList
        Inherits CollectionBase

        <XmlElement(ElementName:="Queue")> _
        Public Default Property Item(ByVal index As Integer) As CLprQueue
            Get
                ' Casts back to CLprQueue; out-of-range indexes raise ArgumentOutOfRangeException.
                Return CType(List.Item(index), CLprQueue)
            End Get
            Set(ByVal Value As CLprQueue)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the appended item's position, which is the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As CLprQueue) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matches by instance, since CLprQueue's typed Equals does not override Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CLprQueue) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLprQueue)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CLprQueue)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CLprQueue) As Boolean
            Return (List.Contains(value))
        End Function

        ' Create clone data
        Public Function Copy() As CLprQueueList
            ' Each queue is replaced by its own Copy, keeping the order.
            Dim tmpColl As CLprQueueList = New CLprQueueList

            ' Create enough items
            For i As Integer = 0 To Count - 1
                tmpColl.Add(Item(i).Copy())
            Next

            Return tmpColl
        End Function

        ' Compares two result displayed information list
        Public Function Equals(ByVal objInfo As CLprQueueList) As Boolean
            ' Nothing or a different Count gives False; after that the lists must match at every
            ' position.
            Dim obj As CLprQueueList = CType(objInfo, CLprQueueList)

            ' Check null
            If obj Is Nothing Then
                Return False
            End If

            ' Check length of collection
            If Not obj.Count = Count Then
                Return False
            End If

            ' Check each item of collection
            For i As Integer = 0 To Count - 1
                ' A Nothing element on either side raises NullReferenceException.
                If Not obj.Item(i).Equals(Item(i)) Then Return False
            Next

            Return True
        End Function
    End Class
#End Region

#Region "OPTION:EMAIL PRINT/MTP"
    ''' <summary>
    ''' Mail-receive printing switch with two child objects, a print limit and a CompulsionBox,
    ''' serialized under the type name MailReceivePrint. Its On/Off constants are private to this
    ''' class.
    ''' </summary>
    <XmlType(TypeName:="MailReceivePrint")> _
    Public Class CMailReceivePrint
        ' Constant
        Const Enable_On As String = "On"
        Const Enable_Off As String = "Off"

        ' Functions for serialization
        Public Sub New()
            ' Starts disabled with new children, so Copy and Equals can call into both without
            ' Nothing checks.
            myEnable = Enable_Off
            myMailReceivePrintLimit = New CMailReceivePrintLimit
            myCompulsionBox = New CCompulsionBox
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        Public Property MailReceivePrintLimit() As CMailReceivePrintLimit
            Get
                Return myMailReceivePrintLimit
            End Get
            Set(ByVal Value As CMailReceivePrintLimit)
                myMailReceivePrintLimit = Value
            End Set
        End Property
        Private myMailReceivePrintLimit As CMailReceivePrintLimit

        Public Property CompulsionBox() As CCompulsionBox
            Get
                Return myCompulsionBox
            End Get
            Set(ByVal Value As CCompulsionBox)
                myCompulsionBox = Value
            End Set
        End Property
        Private myCompulsionBox As CCompulsionBox

        ''' <summary>
        ''' Reuses Enable and puts each child's own Copy in the clone; the print limit's Copy in
        ''' turn copies its permission list.
        ''' </summary>
        Public Function Copy() As CMailReceivePrint
            Dim tmpData As CMailReceivePrint = New CMailReceivePrint
            With tmpData
                .Enable = Enable
                .MailReceivePrintLimit = MailReceivePrintLimit.Copy()
                .CompulsionBox = CompulsionBox.Copy()
            End With
            Return tmpData
        End Function

        ''' <summary>
        ''' Compares Enable case-sensitively, then the print limit, then the CompulsionBox. This
        ''' side's members and the argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceivePrint) As Boolean
            Dim obj As CMailReceivePrint = CType(objInfo, CMailReceivePrint)
            If Not Enable.Equals(obj.Enable) Then Return False
            If Not MailReceivePrintLimit.Equals(obj.MailReceivePrintLimit) Then Return False
            If Not CompulsionBox.Equals(obj.CompulsionBox) Then Return False
            Return True
        End Function

#Region "Property for Serialize"
        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Unlike the IPv6 getters, this one has no side effect: Nothing, empty or any text
                ' but "On" simply yields False.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes one of the two constants, so Enable afterwards reads exactly "On" or
                ' "Off".
                If Value = False Then
                    myEnable = Enable_Off
                Else
                    myEnable = Enable_On
                End If
            End Set
        End Property
#End Region

    End Class
#End Region
End Namespace

Namespace AdminSetting.Network
#Region "OPTION:EMAIL PRINT/MTP PrintLimit"
    ''' <summary>
    ''' Print limit for mail-receive printing: an Enable switch and a permission list. It lives in
    ''' AdminSetting.Network, so it reaches the list type as Parameter.CPrintLimitList, while
    ''' CMailReceivePrint in the nested Parameter namespace uses this class without qualification.
    ''' </summary>
    <XmlType(TypeName:="MailReceivePrintLimit")> _
    Public Class CMailReceivePrintLimit
        Const Enable_On As String = "On"
        Const Enable_Off As String = "Off"

        ' Functions for serialization
        Public Sub New()
            myEnable = Enable_Off
            ' The list is created up front, so Copy and Equals have one to call on unless a caller
            ' assigns Nothing.
            myPermissionAddressList = New Parameter.CPrintLimitList
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        ''' <summary>
        ''' XmlArray and XmlArrayItem write the list as a PermissionAddressList wrapper element with
        ''' one PermissionAddress child per entry, both without a namespace prefix. Each child is
        ''' read back as Parameter.CPrintLimit.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(ElementName:="PermissionAddress", Type:=GetType(Parameter.CPrintLimit), Form:=XmlSchemaForm.Unqualified)> _
        Public Property PermissionAddressList() As Parameter.CPrintLimitList
            Get
                Return myPermissionAddressList
            End Get
            Set(ByVal Value As Parameter.CPrintLimitList)
                myPermissionAddressList = Value
            End Set
        End Property
        Private myPermissionAddressList As Parameter.CPrintLimitList

        ''' <summary>
        ''' Reuses Enable and gives the clone its own permission list through the list's Copy.
        ''' </summary>
        Public Function Copy() As CMailReceivePrintLimit
            Dim tmpData As CMailReceivePrintLimit = New CMailReceivePrintLimit
            With tmpData
                .Enable = Enable
                .PermissionAddressList = PermissionAddressList.Copy()
            End With
            Return tmpData
        End Function

        ''' <summary>
        ''' Compares Enable case-sensitively, then the permission list. The list's Equals returns
        ''' False for a Nothing argument list, but this side's list must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceivePrintLimit) As Boolean
            Dim obj As CMailReceivePrintLimit = CType(objInfo, CMailReceivePrintLimit)
            If Not Enable.Equals(obj.Enable) Then Return False
            If Not PermissionAddressList.Equals(obj.PermissionAddressList) Then Return False
            Return True
        End Function

#Region "Property for Serialize"
        ' Flag Enable On/Off
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only exactly "On" counts as enabled; Nothing or other text yields False without
                ' changing the field.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores one of the two constants, never the raw Boolean text.
                If Value = False Then
                    myEnable = Enable_Off
                Else
                    myEnable = Enable_On
                End If
            End Set
        End Property
#End Region

    End Class
#End Region
End Namespace

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Typed list of CPrintLimit entries built on CollectionBase, serialized under the type name
    ''' PermissionAddressList and held by CMailReceivePrintLimit.
    ''' </summary>
    <XmlType(TypeName:="PermissionAddressList")> _
    Public Class CPrintLimitList
        Inherits CollectionBase

        <XmlElement(ElementName:="PermissionAddress")> _
        Public Default Property Item(ByVal index As Integer) As CPrintLimit
            Get
                ' Casts back to CPrintLimit; out-of-range indexes raise
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CPrintLimit)
            End Get
            Set(ByVal Value As CPrintLimit)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the appended item's position, which is the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As CPrintLimit) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Looks items up by instance through Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPrintLimit) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintLimit)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrintLimit)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrintLimit) As Boolean
            Return (List.Contains(value))
        End Function

        ' Create clone data
        Public Function Copy() As CPrintLimitList
            Dim tmpColl As CPrintLimitList

            ' Each entry is replaced by its own Copy, in the same order; an empty list gives an
            ' empty copy.
            tmpColl = New CPrintLimitList

            ' Create enough items
            For i As Integer = 0 To Count - 1
                tmpColl.Add(Item(i).Copy())
            Next

            Return tmpColl

        End Function

        ' Compares two result displayed information list
        Public Function Equals(ByVal objInfo As CPrintLimitList) As Boolean
            ' Nothing or a different Count returns False. After that each position must compare
            ' equal through CPrintLimit's Equals, so order matters.
            Dim obj As CPrintLimitList = CType(objInfo, CPrintLimitList)
            Dim i As Integer

            ' Check null
            If obj Is Nothing Then
                Return False
            End If

            ' Check length of collection
            If Not obj.Count = Count Then
                Return False
            End If

            ' Check each item of collection
            For i = 0 To Count - 1
                ' A Nothing element on either side raises NullReferenceException.
                If Not obj.Item(i).Equals(Item(i)) Then Return False
            Next

            Return True

        End Function

    End Class

#Region "SMTP AUTHENTICATION"
    ''' <summary>
    ''' SMTP authentication for received mail: a type string, a set of mechanism switches and a
    ''' settings list, serialized under the type name Authentication. IsSetPassword summarizes the
    ''' list.
    ''' </summary>
    <XmlType(TypeName:="Authentication")> _
    Public Class CMailReceiveSmtpAuthentication
        ' Constant
        Public Const AuthenticationType_Off As String = "Off"
        Public Const AuthenticationType_SmtpAuthentication As String = "SmtpAuthentication"

        ' Functions for serialization
        Public Sub New()
            ' Starts with authentication Off and new children, so Copy, Equals and IsSetPassword
            ' have objects to call on.
            myAuthenticationType = AuthenticationType_Off
            myAuthenticationMethod = New CMailReceiveSmtpAuthenticationMethod
            mySmtpAuthSettingList = New CMailReceiveSmtpAuthSettingList
        End Sub

#Region "Property"
        ' AuthenticationType
        Private myAuthenticationType As String
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        ' AuthenticationMethod
        Private myAuthenticationMethod As CMailReceiveSmtpAuthenticationMethod
        Public Property AuthenticationMethod() As CMailReceiveSmtpAuthenticationMethod
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthenticationMethod)
                myAuthenticationMethod = Value
            End Set
        End Property

        ' SmtpAuthSetting
        Private mySmtpAuthSettingList As CMailReceiveSmtpAuthSettingList
        Public Property SmtpAuthSettingList() As CMailReceiveSmtpAuthSettingList
            Get
                Return mySmtpAuthSettingList
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthSettingList)
                mySmtpAuthSettingList = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Reuses the type string and gives the clone its own method set and settings list through
        ''' their Copy methods.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtpAuthentication
            Dim tmpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            With tmpAuthentication
                .AuthenticationType = AuthenticationType
                .AuthenticationMethod = AuthenticationMethod.Copy()
                .SmtpAuthSettingList = SmtpAuthSettingList.Copy()
            End With
            Return tmpAuthentication
        End Function

        ''' <summary>
        ''' Compares the type string case-sensitively, then the method set, then the settings list,
        ''' stopping at the first difference. This side's members and the argument must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtpAuthentication) As Boolean
            Dim obj As CMailReceiveSmtpAuthentication = CType(objInfo, CMailReceiveSmtpAuthentication)
            If Not AuthenticationType.Equals(obj.AuthenticationType) Then Return False
            If Not AuthenticationMethod.Equals(obj.AuthenticationMethod) Then Return False
            If Not SmtpAuthSettingList.Equals(obj.SmtpAuthSettingList) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Returns True at the first setting whose IsPasswordEnable is True and skips the rest. An
        ''' empty list, or one with no such setting, gives False. Example: flags False, True, False
        ''' return True at the second item.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            For Each SmtpAuth As CMailReceiveSmtpAuthSetting In SmtpAuthSettingList
                If SmtpAuth.IsPasswordEnable = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
    End Class
#End Region

#Region "SMTP AUTHENTICATION - AuthenticationMethod"
    ''' <summary>
    ''' Four switches for the SMTP LOGIN, PLAIN, CRAM-MD5 and DIGEST-MD5 mechanisms, serialized
    ''' under the type name AuthenticationMethod. Each is kept as "On"/"Off" text for the XML and
    ''' has a Boolean view.
    ''' </summary>
    <XmlType(TypeName:="AuthenticationMethod")> _
    Public Class CMailReceiveSmtpAuthenticationMethod

        ' Constant
        Private Const Use_On As String = "On"
        Private Const Use_Off As String = "Off"

        ' Functions for serialization
        Public Sub New()
            ' All four mechanisms start enabled.
            myLoginUse = Use_On
            myPlainUse = Use_On
            myCramMd5Use = Use_On
            myDigestMd5Use = Use_On
        End Sub

#Region "Property for Serialze"
        ' Login
        Private myLoginUse As String
        Public Property LoginUse() As String
            Get
                Return myLoginUse
            End Get
            Set(ByVal Value As String)
                myLoginUse = Value
            End Set
        End Property

        ' Plain
        Private myPlainUse As String
        Public Property PlainUse() As String
            Get
                Return myPlainUse
            End Get
            Set(ByVal Value As String)
                myPlainUse = Value
            End Set
        End Property

        ' CramMd5
        Private myCramMd5Use As String
        Public Property CramMd5Use() As String
            Get
                Return myCramMd5Use
            End Get
            Set(ByVal Value As String)
                myCramMd5Use = Value
            End Set
        End Property

        ' DigestMd5
        Private myDigestMd5Use As String
        Public Property DigestMd5Use() As String
            Get
                Return myDigestMd5Use
            End Get
            Set(ByVal Value As String)
                myDigestMd5Use = Value
            End Set
        End Property

#End Region

#Region "Property for Serialize"
        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsLoginUse() As Boolean
            Get
                ' These views treat everything except exactly "Off" as enabled, the reverse of the
                ' IPv6 classes: Nothing, empty or "True" all read as True.
                If myLoginUse = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes one of the two constants, so LoginUse afterwards reads exactly "On" or
                ' "Off".
                If Value = True Then
                    myLoginUse = Use_On
                Else
                    myLoginUse = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsPlainUse() As Boolean
            Get
                ' Same rule as IsLoginUse: only "Off" disables PLAIN.
                If myPlainUse = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPlainUse = Use_On
                Else
                    myPlainUse = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsCramMd5Use() As Boolean
            Get
                ' Same rule for CRAM-MD5: any text other than "Off" reads as True.
                If myCramMd5Use = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCramMd5Use = Use_On
                Else
                    myCramMd5Use = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsDigestMd5Use() As Boolean
            Get
                ' Same rule for DIGEST-MD5: any text other than "Off" reads as True.
                If myDigestMd5Use = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myDigestMd5Use = Use_On
                Else
                    myDigestMd5Use = Use_Off
                End If
            End Set
        End Property
#End Region

#Region "Method"
        ' Create item
        Public Function Copy() As CMailReceiveSmtpAuthenticationMethod
            ' All four values are immutable strings, so copying references gives an independent
            ' object.
            Dim tmpData As CMailReceiveSmtpAuthenticationMethod = New CMailReceiveSmtpAuthenticationMethod
            With tmpData
                .LoginUse = LoginUse
                .PlainUse = PlainUse
                .CramMd5Use = CramMd5Use
                .DigestMd5Use = DigestMd5Use
            End With

            Return tmpData
        End Function

        ' Compares two result displayed information list
        Public Function Equals(ByVal objInfo As CMailReceiveSmtpAuthenticationMethod) As Boolean
            ' Compares the four strings case-sensitively in declaration order. This side's strings
            ' and the argument must not be Nothing.
            Dim obj As CMailReceiveSmtpAuthenticationMethod = CType(objInfo, CMailReceiveSmtpAuthenticationMethod)
            If Not LoginUse.Equals(obj.LoginUse) Then Return False
            If Not PlainUse.Equals(obj.PlainUse) Then Return False
            If Not CramMd5Use.Equals(obj.CramMd5Use) Then Return False
            If Not DigestMd5Use.Equals(obj.DigestMd5Use) Then Return False
            Return True
        End Function

#End Region

    End Class
#End Region
End Namespace
