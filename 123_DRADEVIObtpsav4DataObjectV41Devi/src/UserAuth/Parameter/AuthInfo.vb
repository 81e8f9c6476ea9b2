' Holds the user-authentication settings that are exchanged as XML: per-user usage counters,
' authentication server slots, a typed list of those slots, and the overall authentication mode.
' Most values are stored as text, such as XSD boolean strings or "On"/"Off", and XmlIgnore Boolean
' or computed properties convert that text when code reads or writes it. All four classes offer a
' Copy that rebuilds nested objects through their own Copy methods, and an Equals overload that
' compares member by member and stops at the first difference. Each server slot carries an
' EEditFlag edit state, and the list rolls that state up through IsError and IsEdited.
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' One user's or machine administrator's counters, keyed by AuthNo and grouped into total,
    ''' copy, print and scan/fax type collections plus a size collection. The XmlIgnore properties
    ''' at the end compute figures from the total collection and are not serialized.
    ''' </summary>
    <XmlType("AuthCounter")> _
    Public Class CAuthCounter
        Private myAuthNo As String = ""
        ''' <summary>
        ''' A new instance starts as "User", but SetDefault sets this to "". A reset object
        ''' therefore does not compare Equal to a freshly constructed one.
        ''' </summary>
        Private myUserType As String = "User"		'User or Machine Admin
        Private myTotalCounterList As New CTypeCounterCollection
        Private myCopyCounterList As New CTypeCounterCollection
        Private myPrintCounterList As New CTypeCounterCollection
        Private myScanFaxCounterList As New CTypeCounterCollection
        Private myTotalSizeCounterList As New CSizeCounterCollection
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal Value As String)
                Me.myAuthNo = Value
            End Set
        End Property
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal Value As String)
                Me.myUserType = Value
            End Set
        End Property
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myTotalCounterList = Value
            End Set
        End Property
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myCopyCounterList = Value
            End Set
        End Property
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myPrintCounterList = Value
            End Set
        End Property
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal Value As CTypeCounterCollection)
                Me.myScanFaxCounterList = Value
            End Set
        End Property
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal Value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = Value
            End Set
        End Property
        Public Sub New()

        End Sub
        ''' <summary>
        ''' The strings are assigned directly. Each collection is taken through its own Copy method
        ''' rather than by assigning the reference, so the new object does not share these
        ''' collection variables with the source.
        ''' </summary>
        Public Function Copy() As CAuthCounter
            Copy = New CAuthCounter
            With Copy
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing, because its members are read without a check. String
        ''' comparisons here are ordinal and case-sensitive. The collections are compared by their
        ''' own Equals methods, in the order listed.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            With objInfo
                If Not Me.AuthNo.Equals(.AuthNo) Then
                    Return False
                End If
                If Not Me.UserType.Equals(.UserType) Then
                    Return False
                End If
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then
                    Return False
                End If
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then
                    Return False
                End If
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then
                    Return False
                End If
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then
                    Return False
                End If
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' The collections are replaced with new empty instances, not cleared. Any reference a
        ''' caller obtained earlier from a list property still points to the old collection and its
        ''' values.
        ''' </summary>
        Public Sub SetDefault()
            Me.myAuthNo = ""
            Me.myUserType = ""
            Me.myTotalCounterList = New CTypeCounterCollection
            Me.myCopyCounterList = New CTypeCounterCollection
            Me.myPrintCounterList = New CTypeCounterCollection
            Me.myScanFaxCounterList = New CTypeCounterCollection
            Me.myTotalSizeCounterList = New CSizeCounterCollection
        End Sub
        ''' <summary>
        ''' Returns the value stored under the "Total" key exactly as the collection's lookup gives
        ''' it, with no numeric conversion.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property TotalCounter() As String
            Get
                Return Me.myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property
        ''' <summary>
        ''' This is the default indexed property, keyed by a CUserAndTrack. When ColorManage is
        ''' "Black", only FullColor counts as colour. Otherwise MonoColor and BiColor are added in.
        ''' With FullColor 10, MonoColor 3 and BiColor 2, "Black" gives "10" and any other setting
        ''' gives "15". CLng raises an exception if a looked-up value is not numeric text.
        ''' </summary>
        <XmlIgnore()> Default Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")))
                Else
                    Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")) + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
                End If
            End Get
        End Property
        ''' <summary>
        ''' Mirrors ColorCounter, so the two always split the same grand total. With Bw 20,
        ''' MonoColor 3 and BiColor 2, "Black" gives "25" and any other setting gives "20". Paired
        ''' with the ColorCounter example, both modes total 35. Outside "Black" mode the stored Bw
        ''' text is returned unparsed.
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("Bw")) + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
                Else
                    Return Me.myTotalCounterList.GetCounterValue("Bw")
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One authentication server slot. It holds a settings object for every protocol at the same
    ''' time, and ServerType decides which of them applies. EditFlag records whether the slot is
    ''' registered, changed, appended, deleted or in error.
    ''' </summary>
    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo		'Instance of ServerInfo
        ''' <summary>
        ''' These are the exact strings accepted by WhatIsMyServerType. The match is case-sensitive,
        ''' so "ntlm" would not map to Ntlm.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"	'ServerType
        Public Const ServerType_Ntlm As String = "Ntlm"			'ServerType
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"                     'ServerType
        Public Const ServerType_Nds As String = "Nds"             'ServerType
        Public Const ServerType_Ldap As String = "Ldap"           'ServerType
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"           'ServerType

        ''' <summary>
        ''' The slot number is kept as text. IsDefault parses it when comparing it with a default
        ''' slot number.
        ''' </summary>
        Private myIndex As String = "1"            '0~8 The max value depends on your device
        ''' <summary>
        ''' Holds the text "True" or "False". IsEntryInfo is the Boolean view of this field and
        ''' writes it back as text.
        ''' </summary>
        Private myEntry As String = "False"			'XSD boolean format
        Private myServerName As String = ""
        Private myServerType As String = ServerType_ActiveDirectory
        Private myActiveDirectoryInfo As CActiveDirectoryInfo = New CActiveDirectoryInfo
        ''' <summary>
        ''' Each protocol object is created up front, so Copy and Equals can call into it without a
        ''' Nothing check unless a caller assigns Nothing through the property.
        ''' </summary>
        Private myNtlmInfo As CNtlmInfo = New CNtlmInfo         'AuthenticationServerInfo
        ' -- begin: add  (2012.09.04)
        Private myNdsInfo As CNdsInfo = New CNdsInfo
        Private myLdapServerInfo As CLdapServerInfo = New CLdapServerInfo
        ' -- end:   add  (2012.09.04)
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

#Region "Property"
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal Value As String)
                Me.myServerName = Value
            End Set
        End Property
        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal Value As String)
                Me.myServerType = Value
            End Set
        End Property
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return Me.myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                Me.myActiveDirectoryInfo = Value
            End Set
        End Property
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return Me.myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                Me.myNtlmInfo = Value
            End Set
        End Property
        ' -- begin: add  (2012.09.04)
        Public Property NdsInfo() As CNdsInfo
            Get
                Return Me.myNdsInfo
            End Get
            Set(ByVal Value As CNdsInfo)
                Me.myNdsInfo = Value
            End Set
        End Property
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return Me.myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                Me.myLdapServerInfo = Value
            End Set
        End Property
        ' -- end:   add  (2012.09.04)
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Sub New()

        End Sub
        ''' <summary>
        ''' EditFlag is carried over to the copy, even though Equals does not compare it.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Copy = New CAuthenticationServerInfo
            With Copy
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
                .NtlmInfo = Me.NtlmInfo.Copy
                .NdsInfo = Me.NdsInfo.Copy
                .LdapServerInfo = Me.LdapServerInfo.Copy
                .EditFlag = Me.EditFlag
            End With
        End Function
        ''' <summary>
        ''' EditFlag is not compared, so two slots with identical settings are Equal even when one
        ''' is Deleted and the other Registered. objInfo and all of its protocol objects must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then
                    Return False
                End If
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then
                    Return False
                End If
                ' -- begin: add  (2012.09.04)
                If Not Me.NdsInfo.Equals(.NdsInfo) Then
                    Return False
                End If
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
                    Return False
                End If
                ' -- end:   add  (2012.09.04)
            End With
            Return True
        End Function
        ''' <summary>
        ''' The getter relies on VB's implicit string-to-Boolean conversion of the Entry text. That
        ''' text is case-insensitive, so "true" reads as True, but text such as "" raises
        ''' InvalidCastException. The setter stores the Boolean as "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' The slot counts as present when it is Modified, Appended or Registered. Deleted,
        ''' NotRegistered, the error states and any other flag all give False. Deleted has its own
        ''' Case but the same result as Case Else.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Reports pending changes. Deleted counts as an edit, but Registered does not, because it
        ''' reflects the stored state without a change.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Both error flags count as errors. IsExist uses this to treat slots in error as still
        ''' occupied.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Or evaluates both calls; only the result matters. A Deleted slot is not in any state
        ''' listed in IsEntry or IsError, so it never exists. An erroring slot always does.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function
        ''' <summary>
        ''' Compares the two values numerically, so an Index of "01" matches a default number of
        ''' "1". Non-numeric text on either side returns False. Numeric text beyond Integer range
        ''' passes IsNumeric but makes CInt raise an OverflowException.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Dim iIndex As Integer
            Dim iDefaultNo As Integer
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            'Get Index For Integer
            iIndex = CInt(Me.myIndex)
            'Get Default Number
            iDefaultNo = CInt(strDefaultNo)
            If iIndex = iDefaultNo Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' The Select matches the stored text exactly against the constants. Text that matches none
        ''' of them reaches End Function without a Return, so VB returns the default (zero) value of
        ''' AuthServerType.
        ''' </summary>
        Public Function WhatIsMyServerType() As AuthServerType
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return AuthServerType.Ntlmv2
                    ' -- begin: add  (2012.09.04)
                Case ServerType_Nds
                    Return AuthServerType.Nds
                Case ServerType_Ldap
                    Return AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    Return AuthServerType.NdsOverTcpIp
                    ' -- end:   add  (2012.09.04)
            End Select
        End Function

        ''' <summary>
        ''' Index and EditFlag are left unchanged, so the slot keeps its position and edit state
        ''' while its settings return to the constructor's values.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myNdsInfo = New CNdsInfo
            Me.myLdapServerInfo = New CLdapServerInfo
        End Sub
#End Region
    End Class


    ''' <summary>
    ''' A typed list of server slots built on CollectionBase. The members cast to and from
    ''' CAuthenticationServerInfo around the inner IList, and Copy, Equals and the state roll-ups
    ''' walk the list by position.
    ''' </summary>
    <XmlType("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' The CType fails if the inner list holds an object of another type. The typed
                ' members here only ever add server slots.
                Return CType(Me.List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                Me.List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' The inner IList compares elements with Equals(Object), not the Overloads Equals above.
        ''' For IndexOf, Contains and Remove, matching is by reference identity, not by settings.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
        ''' <summary>
        ''' Each slot is copied through its own Copy and added in the same order, so indexes line up
        ''' between the original and the copy.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            Copy = New CAuthenticationServerInfoList
            For iloop As Integer = 0 To Me.Count - 1
                Copy.Add(Me.Item(iloop).Copy)
            Next
        End Function
        ''' <summary>
        ''' A Nothing argument or a different count returns False before any element is touched.
        ''' Elements are then compared pairwise by position, so the same slots in a different order
        ''' are not Equal. Each element of objInfo must be non-Nothing, because it is the receiver
        ''' of Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If objInfo Is Nothing Then		'Instance have no Data
                Return False
            End If
            If Not CInt(objInfo.Count).Equals(CInt(Me.Count)) Then
                Return False
            End If
            For iloop As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(iloop).Equals(Me.Item(iloop)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ' -- begin: add  (2012.09.04)
        Public Function IsError() As Boolean
            Dim RtnValue As Boolean
            For iloop As Integer = 0 To Me.Count - 1
                ' Returns on the first slot in error. An empty list gives False.
                RtnValue = Me.Item(iloop).IsError
                If RtnValue Then
                    Return True
                End If
            Next
            Return False
        End Function
        ' -- end:   add  (2012.09.04)
        Public Function IsEdited() As Boolean
            Dim RtnValue As Boolean
            For iloop As Integer = 0 To Me.Count - 1
                ' Returns on the first slot with a pending Modified, Appended or Deleted flag. An
                ' empty list gives False.
                RtnValue = Me.Item(iloop).IsEdited
                If RtnValue Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

    ''' <summary>
    ''' The device's authentication mode and related switches. Flags are kept as XSD boolean text or
    ''' "On"/"Off" text, and XmlIgnore Boolean properties convert them. ServerSetting is a nested
    ''' object that is copied and compared with the rest.
    ''' </summary>
    <XmlType("AuthMode")> _
    Public Class CAuthMode
        Public Const AuthType_None As String = "None"				'AuthType
        Public Const AuthType_Server As String = "Server"			'AuthType
        Public Const AuthType_Device As String = "Device"			'AuthType
        ' -- begin: add  (2012.09.04)
        Public Const AuthType_MiddleServer As String = "MiddleServer"			'AuthType
        ' -- end:   add  (2012.09.04)
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        ''' <summary>
        ''' Starts as "", which matches none of the AuthType constants, so IsAuthTypeServer returns
        ''' False until a value is set.
        ''' </summary>
        Private myAuthType As String = "" 'None, Server, Device, MiddleServer
        Private myListOn As String = "False" 'XSD boolean format
        ''' <summary>
        ''' A count kept as text, compared literally by Equals, so "0" and "00" differ.
        ''' </summary>
        Private myAssignedAuthUser As String = "0"
        Private myPublicUser As String = "False" 'XSD boolean format
        ''' <summary>
        ''' Only the exact PUDefaultLogin_Enable text reads as True through
        ''' IsPublicUserDefaultLogin.
        ''' </summary>
        Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable 'PUDefaultLogin_Enable, PUDefaultLogin_Disable
        Private myBoxAdmin As String = "False" 'XSD boolean format
        Private myServerSetting As New CServerSetting  'AuthMode : Server or Device Only
        ''' <summary>
        ''' Starts as "", which reads as False, like "Off". Setting False through
        ''' IsEnableHomeAddress writes "Off", so Equals then sees a difference from a fresh object.
        ''' </summary>
        Private myEnableHomeAddress As String = "" 'On, Off
        Private mySendAddressLimit As String = "" 'On, Off

#Region "Property"
        Public Property AuthType() As String
            Get
                Return Me.myAuthType
            End Get
            Set(ByVal Value As String)
                Me.myAuthType = Value
            End Set
        End Property
        Public Property ListOn() As String
            Get
                Return Me.myListOn
            End Get
            Set(ByVal Value As String)
                Me.myListOn = Value
            End Set
        End Property
        Public Property AssignedAuthUser() As String
            Get
                Return Me.myAssignedAuthUser
            End Get
            Set(ByVal Value As String)
                Me.myAssignedAuthUser = Value
            End Set
        End Property
        Public Property PublicUser() As String
            Get
                Return Me.myPublicUser
            End Get
            Set(ByVal Value As String)
                Me.myPublicUser = Value
            End Set
        End Property
        Public Property PublicUserDefaultLogin() As String
            Get
                Return Me.myPublicUserDefaultLogin
            End Get
            Set(ByVal Value As String)
                Me.myPublicUserDefaultLogin = Value
            End Set
        End Property
        Public Property BoxAdmin() As String
            Get
                Return Me.myBoxAdmin
            End Get
            Set(ByVal Value As String)
                Me.myBoxAdmin = Value
            End Set
        End Property
        Public Property ServerSetting() As CServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal Value As CServerSetting)
                Me.myServerSetting = Value
            End Set
        End Property
        Public Property EnableHomeAddress() As String
            Get
                Return Me.myEnableHomeAddress
            End Get
            Set(ByVal Value As String)
                Me.myEnableHomeAddress = Value
            End Set
        End Property
        Public Property SendAddressLimit() As String
            Get
                Return Me.mySendAddressLimit
            End Get
            Set(ByVal Value As String)
                Me.mySendAddressLimit = Value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Sub New()

        End Sub
        ''' <summary>
        ''' ServerSetting goes through its own Copy. Every other member is a string and is assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CAuthMode
            Copy = New CAuthMode
            With Copy
                .AuthType = Me.AuthType
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .BoxAdmin = Me.BoxAdmin
                .ServerSetting = Me.ServerSetting.Copy
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
            End With
        End Function
        ''' <summary>
        ''' ListOn, PublicUser and BoxAdmin are compared through their Boolean views, so "true" and
        ''' "True" match. Those views raise an exception if either side holds text that cannot
        ''' convert, such as "". The other strings are compared literally and case-sensitively.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean
            With objInfo
                If Not Me.AuthType.Equals(.AuthType) Then
                    Return False
                End If
                If Not Me.IsListOn.Equals(.IsListOn) Then
                    Return False
                End If
                If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
                    Return False
                End If
                If Not Me.IsPublicUser.Equals(.IsPublicUser) Then
                    Return False
                End If
                If Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then
                    Return False
                End If
                If Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then
                    Return False
                End If
                If Not Me.ServerSetting.Equals(.ServerSetting) Then
                    Return False
                End If
                If Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then
                    Return False
                End If
                If Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Only the exact "Server" text returns True, so "MiddleServer" and "Device" are not server
        ''' mode. Calling Equals on the constant means a Nothing AuthType returns False instead of
        ''' throwing.
        ''' </summary>
        Public Function IsAuthTypeServer() As Boolean
            If AuthType_Server.Equals(Me.AuthType) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Same conversion as the server slot's IsEntryInfo: implicit string-to-Boolean when
        ''' reading, "True" or "False" when writing.
        ''' </summary>
        <XmlIgnore()> Public Property IsListOn() As Boolean
            Get
                Return Me.myListOn
            End Get
            Set(ByVal Value As Boolean)
                Me.myListOn = Value
            End Set
        End Property
        <XmlIgnore()> Public Property IsPublicUser() As Boolean
            Get
                Return Me.myPublicUser
            End Get
            Set(ByVal Value As Boolean)
                Me.myPublicUser = Value
            End Set
        End Property
        <XmlIgnore()> Public Property IsBoxAdmin() As Boolean
            Get
                Return Me.myBoxAdmin
            End Get
            Set(ByVal Value As Boolean)
                Me.myBoxAdmin = Value
            End Set
        End Property
        ''' <summary>
        ''' Exact match against the Enable constant. "", "enable" or any other text reads as False,
        ''' and the setter always normalizes the field to one of the two constants.
        ''' </summary>
        <XmlIgnore()> Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property
        ''' <summary>
        ''' Only "On" reads as True. The setter writes "On" or "Off", which replaces the initial "".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableHomeAddress() As Boolean
            Get
                If myEnableHomeAddress = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnableHomeAddress = "On"
                Else
                    myEnableHomeAddress = "Off"
                End If
            End Set
        End Property
        ''' <summary>
        ''' Unlike IsEnableHomeAddress, the setter writes through the SendAddressLimit property
        ''' instead of the field. The stored text ends up the same.
        ''' </summary>
        <XmlIgnore()> Public Property IsSendAddressLimit() As Boolean
            Get
                If mySendAddressLimit = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    SendAddressLimit = "On"
                Else
                    SendAddressLimit = "Off"
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace

'end of file
