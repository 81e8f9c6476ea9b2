' Runs CLDAPSearcher against a live test directory and checks three outcomes: a filtered user
' search, a rejected bind, and an anonymous organizational-unit search. Each test registers the
' attributes to fetch, builds a filter with GetItemFilter, and passes the connection settings from
' LdapServer, which reads host and port from an ldap.settings file. Results come back through a
' ByRef String(,). Its first index follows the order in which attributes were added, and its
' second index is the entry.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data.Info

''' <summary>
''' 043's searches against the slapd that .ci/setup-ldap.sh starts with ldap-test.ldif.
''' </summary>
Public Class LdapSearchTests

    ''' <summary>
    ''' Bind DN of the user that the first two tests authenticate as.
    ''' </summary>
    Private Const ALICE As String = "cn=Alice Tanaka,ou=Sales,dc=psa,dc=test"

    <Fact>
    Public Sub AbbrUserSearchReturnsTheEntriesThatMatchTheFilterOnly()
        Dim searcher As New CLDAPSearcher
        searcher.SearchItemDataCollection.AddItemName(Parameter.Attributes.CN)
        searcher.SearchItemDataCollection.AddItemName(Parameter.Attributes.MAIL)
        Dim filter As String = searcher.GetItemFilter(Parameter.Attributes.CN, "al", Fixed.SEARCH_FILTER_MODE.CONTAINS, False)
        Dim rows As String(,) = Nothing

        Assert.Equal(Fixed.ESearchStatus.OK, searcher.Search_AbbrUser(LdapServer(ALICE, "alice-pw"), filter, 0, rows))

        Dim found As New List(Of String)
        ' The second dimension counts entries, so row 0 is the CN and row 1 the mail of entry i.
        For i As Integer = 0 To rows.GetUpperBound(1)
            found.Add(rows(0, i) & " " & rows(1, i))
        Next
        ' Sorted because the test assumes no particular entry order from the directory.
        found.Sort()
        Assert.Equal({"Albert Sato albert@psa.test", "Alice Tanaka alice@psa.test"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub WrongPasswordIsAnAuthenticationError()
        Dim searcher As New CLDAPSearcher
        searcher.SearchItemDataCollection.AddItemName(Parameter.Attributes.CN)
        ' Seeded with a stale value, so the Null check below proves that a failed bind clears the
        ' output instead of leaving the old rows.
        Dim rows As String(,) = {{"left over"}}

        Assert.Equal(Fixed.ESearchStatus.ERROR_ATTESTATION, searcher.Search_AbbrUser(LdapServer(ALICE, "wrong"), "", 0, rows))
        Assert.Null(rows)
    End Sub

    <Fact>
    Public Sub TrackSearchReturnsTheMatchingOrganizationalUnits()
        Dim searcher As New CLDAPSearcher
        searcher.SearchItemDataCollection.AddItemName(Parameter.Attributes.OU)
        searcher.SearchItemDataCollection.AddItemName("description")
        Dim filter As String = searcher.GetItemFilter(Parameter.Attributes.OU, "Sup", Fixed.SEARCH_FILTER_MODE.FIRST, False)
        Dim rows As String(,) = Nothing

        ' The empty user name makes LdapServer choose anonymous authentication.
        Assert.Equal(Fixed.ESearchStatus.OK, searcher.Search_Track(LdapServer("", ""), filter, rows))

        ' An upper bound of 0 means exactly one entry matched the starts-with filter on "Sup".
        Assert.Equal(0, rows.GetUpperBound(1))
        Assert.Equal("Support", rows(0, 0))
        Assert.Equal("Track 200", rows(1, 0))
    End Sub

    ''' <summary>
    ''' The server as .ci/setup-ldap.sh wrote it to build/ldap.settings (or the file that
    ''' PSA_LDAP_SETTINGS names); an empty user name binds anonymously.
    ''' </summary>
    Private Shared Function LdapServer(ByVal user As String, ByVal password As String) As CProviderDataInfo
        Dim path As String = Environment.GetEnvironmentVariable("PSA_LDAP_SETTINGS")
        If String.IsNullOrEmpty(path) Then
            Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Walks up from the test binary's folder to the first ancestor holding ldap.settings;
            ' dir becomes Nothing once it passes the root.
            Do Until dir Is Nothing OrElse IO.File.Exists(IO.Path.Combine(dir.FullName, "ldap.settings"))
                dir = dir.Parent
            Loop
            Assert.True(dir IsNot Nothing, "no ldap.settings: run .ci/setup-ldap.sh")
            path = IO.Path.Combine(dir.FullName, "ldap.settings")
        End If
        Dim settings As New Dictionary(Of String, String)
        For Each line As String In IO.File.ReadAllLines(path)
            ' A split limit of 2 keeps any '=' inside the value. Lines without '=' are skipped,
            ' and a repeated key keeps its last value.
            Dim kv As String() = line.Split({"="c}, 2)
            If kv.Length = 2 Then settings(kv(0)) = kv(1)
        Next
        Dim info As New CProviderDataInfo
        ' Throws KeyNotFoundException if the file lacks host or port.
        info.ServerAddress = settings("host")
        info.PortNumber = settings("port")
        info.SerchRoot = "dc=psa,dc=test"
        info.MaxHitNumber = 100
        info.Timeout = 10
        info.UserName = user
        info.Password = password
        info.Auth = If(user = "", Parameter.ProviderAuthentication.ANONYMOUS, Parameter.ProviderAuthentication.SIMPLE)
        Return info
    End Function

End Class
