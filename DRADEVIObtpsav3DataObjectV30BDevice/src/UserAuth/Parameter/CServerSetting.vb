' Holds the settings for an external authentication server. These are the server type, the NTLM
' and NDS fields, an Active Directory domain and the password mode, plus a function-limit object
' and two lists. Each list is paired with a default given as a 1-based position in text. The
' constructor fills every field, so Copy and Equals can reach all members of a new object without
' null checks. Copy clones the nested objects through their own Copy, and Equals delegates to
' their own Equals. DefaultActiveDirectoryDomainInfo turns the default position into the chosen
' domain's name.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' External authentication server: type, NTLM/NDS/Active Directory data, password mode, a
    ''' function-limit set, a domain list with a default pick, and the server list with a default.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CServerSetting
        Inherits Object

        ''' <summary>
        ''' These are the values ServerType is expected to hold, but the setter accepts any text and
        ''' nothing here checks it against them. ServerType_Ntlmv1 stores "Ntlm", not "Ntlmv1".
        ''' </summary>
        Public Const ServerType_Ntlmv1 As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>
        ''' Values for AuthenticationWithPassword; the constructor picks Input.
        ''' </summary>
        Public Const AuthenticationWithPassword_Input As String = "Input"
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

        Private myServerType As String
        Private myActiveDirectoryDomain As String
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        Private myAuthenticationWithPassword As String

        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' Kept as text rather than an integer, so it serializes as given;
        ''' DefaultActiveDirectoryDomainInfo parses it and treats it as 1-based.
        ''' </summary>
        Private myDefaultActiveDirectoryDomain As String
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList
        Private myDefaultServer As String
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal value As String)
                myNtlmDomain = value
            End Set
        End Property

        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal value As String)
                myNdsTree = value
            End Set
        End Property

        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal value As String)
                myNdsContext = value
            End Set
        End Property

        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal value As String)
                myAuthenticationWithPassword = value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property

        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myDefaultActiveDirectoryDomain = value
            End Set
        End Property

        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' The default entry of AuthenticationServerInfoList, a 1-based position held as text.
        ''' </summary>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on each field of a
            ' fresh object.
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myFunctionLimit = New CFunctionLimit
            ' Both defaults point at position 1, the first entry, even though both lists start
            ' empty. Until an entry is added, DefaultActiveDirectoryDomainInfo returns "".
            myDefaultActiveDirectoryDomain = CStr(1)
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            myDefaultServer = "1"
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        Public Function Copy() As CServerSetting

            ' New already creates empty nested objects, and the With block below replaces them
            ' with copies.
            Dim retObj As New CServerSetting

            With retObj
                .ServerType = ServerType
                .ActiveDirectoryDomain = ActiveDirectoryDomain
                .NtlmDomain = NtlmDomain
                .NdsTree = NdsTree
                .NdsContext = NdsContext
                .AuthenticationWithPassword = AuthenticationWithPassword
                ' Nested objects are cloned, not shared, so later edits to the copy's lists or
                ' function limit leave this instance untouched. The strings can be shared because
                ' they are immutable.
                .FunctionLimit = FunctionLimit.Copy
                .DefaultActiveDirectoryDomain = DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = ActiveDirectoryDomainInfoList.Copy()
                .DefaultServer = DefaultServer
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy()
            End With

            Return retObj

        End Function

        ''' <summary>
        ''' 同値かどうかを確認する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean

            ' objInfo must not be Nothing, and every member on this side must be non-Nothing,
            ' since each check calls Equals on this object's value. The first mismatch returns
            ' False.
            With objInfo

                ' String comparisons are ordinal and case-sensitive, so ServerType "nds" does not
                ' equal "Nds".
                If ServerType.Equals(.ServerType) = False Then Return False
                If ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False
                If NtlmDomain.Equals(.NtlmDomain) = False Then Return False
                If NdsTree.Equals(.NdsTree) = False Then Return False
                If NdsContext.Equals(.NdsContext) = False Then Return False
                If AuthenticationWithPassword.Equals(.AuthenticationWithPassword) = False Then Return False
                If FunctionLimit.Equals(.FunctionLimit) = False Then Return False
                If DefaultActiveDirectoryDomain.Equals(.DefaultActiveDirectoryDomain) = False Then Return False
                If ActiveDirectoryDomainInfoList.Equals(.ActiveDirectoryDomainInfoList) = False Then Return False
                If DefaultServer.Equals(.DefaultServer) = False Then Return False
                If AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' Returns the default entry's domain name. "3" gives index 2, the third entry. "0",
        ''' negative, non-numeric or past-the-end values give "".
        ''' </summary>
        Public Function DefaultActiveDirectoryDomainInfo() As String

            ' Starts as "", so every rejected case falls through to the same result.
            Dim retValue As String = ""

            ' IsNumeric also accepts text such as "2.6". CInt then rounds to the nearest integer,
            ' with halves going to the even one, so "2.6" selects index 2 and "2.5" selects index
            ' 1. Numeric text beyond the Integer range makes CInt throw an OverflowException
            ' instead of returning "".
            If IsNumeric(myDefaultActiveDirectoryDomain) Then

                ' Converts the 1-based position to a 0-based index, so "1" gives 0.
                Dim iIdx As Integer = CInt(myDefaultActiveDirectoryDomain) - 1
                ' Both bounds are checked, so "0" (index -1) and any value above Count are
                ' rejected. The list itself must not be Nothing.
                If iIdx > -1 AndAlso iIdx < myActiveDirectoryDomainInfoList.Count Then
                    retValue = myActiveDirectoryDomainInfoList(iIdx).ActiveDirectoryDomain
                End If
            End If
            Return retValue
        End Function

    End Class
End Namespace
