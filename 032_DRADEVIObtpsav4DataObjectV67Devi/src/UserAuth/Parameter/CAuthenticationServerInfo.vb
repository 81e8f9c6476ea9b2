' Describes authentication servers as entries in a list. Each CAuthenticationServerInfo carries an
' index string, an entry flag kept as text, a name and a server type string. It also carries three
' nested settings objects, all created up front, and an edit-state flag. WhatIsMyServerType maps
' the type string onto the shared AuthServerType enum, and the edit flag drives IsEntry, IsEdited,
' IsError, IsDeleted and IsExist. CAuthenticationServerInfoList is a typed CollectionBase whose
' Copy and Equals work element by element through the item methods, and whose IsError and IsEdited
' report whether any item is in that state.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "CAuthenticationServerInfo"
    ''' <summary>
    ''' One server entry. The constructor sets Index "1", Entry "False", an empty name, type
    ''' ActiveDirectory, fresh nested objects and edit flag NotRegistered.
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        '1F@L[
        Private myIndex As String
        'Gg
        Private myEntry As String
        'T[oÌ¼
        Private myServerName As String
        'T[oÌíÊ
        Private myServerType As String
        'SADp
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        'NeNp
        Private myNtlmInfo As CNtlmInfo
        'Ldap
        Private myLdapServerInfo As CLdapServerInfo
        'ÒWtO
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' T[oí Ó'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '  SA T[
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        '  Ntlm T[
        Public Const ServerType_Ntlm As String = "Ntlm"
        '  Ntlm v2 T[
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        '  LDAP T[
        Public Const ServerType_Ldap As String = "Ldap"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' vpeB'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 1F@L['
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property Index() As String
            Get
                ' Index is text, but IsDefault and IsAlternateServer compare it as a number, so
                ' "1" matches "01" there while Equals treats them as different.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Gg'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property Entry() As String
            Get
                ' Entry holds Boolean text such as "False". IsEntryInfo converts it to and from
                ' Boolean.
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' T[oÌ¼'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' T[oÌíÊ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property ServerType() As String
            Get
                ' Must be one of the four ServerType_ constants for WhatIsMyServerType to map it.
                ' The setter accepts anything.
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' SADp'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                ' The nested objects are exposed by reference. Copy clones each one.
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' NeNp'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                myNtlmInfo = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' LDAP'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                myLdapServerInfo = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ÒWtO'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Get
                ' Copy carries EditFlag over, but Equals does not compare it, so entries that
                ' differ only in edit state compare equal.
                Return myEditFlag
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' RXgN^'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub New()
            ' 1F@L[
            Me.myIndex = "1"
            ' Gg
            Me.myEntry = "False"
            ' T[oÌ¼
            Me.myServerName = ""
            ' T[oÌíÊ
            Me.myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
            ' SADp
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo()
            ' NeNp
            Me.myNtlmInfo = New CNtlmInfo()
            ' LDAP
            Me.myLdapServerInfo = New CLdapServerInfo()
            'ð³Ô
            Me.myEditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ¡Î'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function Copy() As CAuthenticationServerInfo
            ' Starts from the constructor defaults. All eight fields are overwritten below.
            Dim info As New CAuthenticationServerInfo()

            ' The three nested objects are cloned through their own Copy methods, so each must be
            ' non-Nothing.
            With info
                ' 1F@L[
                .Index = Me.Index
                ' Gg
                .Entry = Me.Entry
                ' T[oÌ¼
                .ServerName = Me.ServerName
                ' T[oÌíÊ
                .ServerType = Me.ServerType
                ' SADp
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                ' NeNp
                .NtlmInfo = Me.NtlmInfo.Copy()
                ' LDAP
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                'ÒWtO
                .EditFlag = Me.EditFlag
            End With

            Return info
        End Function

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' r'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Compares seven fields in order, stopping at the first mismatch. objInfo must not be
            ' Nothing, and string checks are ordinal and case-sensitive.
            With objInfo
                ' 1F@L[
                If Me.Index.Equals(.Index) = False Then Return False
                ' Gg
                If Me.Entry.Equals(.Entry) = False Then Return False
                ' T[oÌ¼
                If Me.ServerName.Equals(.ServerName) = False Then Return False
                ' T[oÌíÊ
                If Me.ServerType.Equals(.ServerType) = False Then Return False
                ' SADp
                If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
                ' NeNp
                If Me.NtlmInfo.Equals(.NtlmInfo) = False Then Return False
                ' LDAP
                If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
            End With

            Return True
        End Function

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Â{vpeB'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Gg'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Visual Basic converts the string implicitly. "True" or "False" in any casing
                ' convert, and so does numeric text, where nonzero is True. Other text throws
                ' InvalidCastException.
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                ' A Boolean is stored in its string form, "True" or "False", which matches the
                ' constructor's default text.
                myEntry = Value
            End Set
        End Property

        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified count as present. Deleted, NotRegistered and both
            ' error states count as absent.
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' Edited means a pending change: Modified, Appended or Deleted. Registered alone is
            ' not an edit.
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count. IsExist combines this with IsEntry.
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError, _
                     DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            ' True only for Deleted, which IsEntry treats as absent and IsEdited treats as edited.
            Select Case myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which have no side effects. Example: NotRegistered gives
            ' False, and OnErrorDuplicate gives True.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric text before conversion. Otherwise the result is False
            ' rather than an exception.
            If Not IsNumeric(myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' Compared as integers, so "1" and "01" match. CType on a string rounds a fraction to
            ' even ("2.5" becomes 2), and numeric text outside the Integer range passes IsNumeric
            ' but throws OverflowException here.
            If CType(myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Uses the same numeric comparison as IsDefault, with the same rounding and overflow
        ''' behaviour.
        ''' </summary>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            If Not IsNumeric(myIndex) Then
                Return False
            End If

            If Not IsNumeric(strAlternateServerNumber) Then
                Return False
            End If

            If CType(myIndex, Integer) = CType(strAlternateServerNumber, Integer) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function WhatIsMyServerType() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.AuthServerType
            ' Exact string match on the four constants. Any other value, including Nothing, falls
            ' to Case Else.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ldap
                Case Else
                    ' Returning Nothing from an enum-typed function yields the enum's zero value,
                    ' not a null reference.
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Resets the content to the constructor defaults but keeps Index and EditFlag, so the
        ''' entry keeps its position number and its edit state.
        ''' </summary>
        Public Sub SetDefault()
            ' Gg
            Me.myEntry = "False"
            ' T[oÌ¼
            Me.myServerName = ""
            ' T[oÌíÊ
            Me.myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
            ' SADp
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo()
            ' NeNp
            Me.myNtlmInfo = New CNtlmInfo()
            ' LDAP
            Me.myLdapServerInfo = New CLdapServerInfo()
        End Sub

    End Class

#End Region
#Region "CAuthenticationServerInfoList"
    ''' <summary>
    ''' Typed wrapper over CollectionBase. Items live in the base's internal list and are read back
    ''' by casting.
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits System.Collections.CollectionBase

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' vpeB'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                Me.List(index) = Value
            End Set
        End Property

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' \b hÁ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the zero-based position of the new item. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' \b l¾Ê'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' IndexOf, Contains and Remove use Object.Equals(Object), which the typed Equals
            ' overload does not override, so they match by reference, not by field values.
            Return Me.List.IndexOf(value)
        End Function

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' \b 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' \b í'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' Removes the item with the same reference. CollectionBase throws ArgumentException
            ' when that item is not in the list.
            Me.List.Remove(value)
        End Sub

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ÎÛÌl¾ Ý·éÇ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ¡Î'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function Copy() As CAuthenticationServerInfoList
            ' Fills a new list with element copies in the same order. An empty list yields an
            ' empty copy.
            Dim info As New CAuthenticationServerInfoList()
            Dim i As Integer

            For i = 0 To Me.Count - 1
                info.Add(Me.Item(i).Copy())
            Next i

            Return info
        End Function

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' r'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            Dim info As CAuthenticationServerInfoList
            Dim i As Integer

            ' Nothing gives False rather than an error.
            If objInfo Is Nothing Then
                Return False
            End If

            info = objInfo

            ' Different counts end the check before any element is compared.
            If info.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                ' Compares position by position with the item's typed Equals, so the same entries
                ' in another order are unequal, and EditFlag differences are ignored.
                If info.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Â{vpeB'
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ÒWl¾ê[\µÄ¢é©ð¾é]'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function IsError() As Boolean
            ' Stops at the first item in an error state. An empty list gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next

            Return False
        End Function

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' ÒW³êÄ¢é½ßÌÇ'
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Public Function IsEdited() As Boolean
            ' A single Modified, Appended or Deleted item marks the whole list as edited. An empty
            ' list gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next

            Return False
        End Function

    End Class
#End Region
End Namespace
