Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    ''' One authentication server entry. It carries Active Directory, NTLM and LDAP settings at
    ''' once; ServerType selects which of them applies, and EditFlag records the pending change
    ''' state.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

#Region "Constant"
        ''' <summary>
        ''' For serial number, stting value range from 0 to 4. (Format:decimal)
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = "1"

        ''' <summary>
        ''' For the setting whether to use, string "True" or "False" (Format:Boolean).
        ''' </summary>
        ''' <remarks></remarks>
        Private myEntry As String = "False"

        ''' <summary>
        ''' Server name.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerName As String = ""

        ''' <summary>
        ''' Active Directory.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>
        ''' Ntlm.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ntlm As String = "Ntlm"

        ''' <summary>
        ''' Ntlmv2.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' Ldap.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ldap As String = "Ldap"

#End Region

#Region "Field"

        ''' <summary>
        ''' Must hold one of the ServerType_ constants, matched case-sensitively, or
        ''' WhatIsMyServerType cannot map it.
        ''' </summary>
        Private myServerType As String = ServerType_ActiveDirectory
        Private myActiveDirectoryInfo As CActiveDirectoryInfo = New CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo = New CNtlmInfo
        Private myLdapServerInfo As CLdapServerInfo = New CLdapServerInfo

        ''' <summary>
        ''' Edit flags for reflecting on parameter setup.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

#End Region

#Region "Property"
        ''' <summary>
        ''' Kept as text. IsDefault and IsAlternateServer compare it as a number, but Equals
        ''' compares the text. So "01" and "1" are the same server there and different here.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the text "True" or "False" so it serializes as text; IsEntryInfo is the
        ''' Boolean view of this field.
        ''' </summary>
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
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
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

        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return Me.myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                Me.myLdapServerInfo = Value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' The constructor. 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create a copy.
        ''' </summary>
        ''' <returns>Instance of this class(result of success/failure)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' Nested settings are copied through their own Copy, so the two records share no
            ' mutable objects. EditFlag is carried over, so the copy keeps the same edit state.
            Dim objValue As New CAuthenticationServerInfo()

            With objValue
                .Index = Me.Index
                .Entry = Me.Entry

                .ServerName = Me.ServerName

                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()

                .EditFlag = Me.EditFlag
            End With
            Return objValue
        End Function

        ''' <summary>
        ''' Compare instance information. 
        ''' </summary>
        ''' <param name="objInfo">The instance of compared information.</param>
        ''' <returns>Comparison result(True:Equels/False:Not equales)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            ' objInfo must not be Nothing, and neither may any compared string on this instance,
            ' or a NullReferenceException is thrown. EditFlag is not compared, so records that
            ' differ only in edit state are equal.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If (Me.Entry.Equals(.Entry) = False) Then
                    Return False
                End If
                If (Me.ServerName.Equals(.ServerName) = False) Then
                    Return False
                End If
                If (Me.ServerType.Equals(.ServerType) = False) Then
                    Return False
                End If
                If (Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False) Then
                    Return False
                End If
                If (Me.NtlmInfo.Equals(.NtlmInfo) = False) Then
                    Return False
                End If
                If (Me.LdapServerInfo.Equals(.LdapServerInfo) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Direction of this information to use, Boolean type. 
        ''' </summary>
        ''' <value>Result(True:To use this information/False:Not to use this information)</value>
        ''' <returns>Determination result of direction of information(True:To use this information/False:Not to use this information)</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Conversion accepts "True" or "False" in any case, and also numeric text ("0" is
                ' False, "1" is True). Any other text throws InvalidCastException.
                Return CType(Me.myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' A Boolean converts to "True" or "False", the same form Entry is stored in.
                Me.myEntry = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Confirmation of information entry. 
        ''' </summary>
        ''' <returns>Result(True:Information entry/False:No information entry))</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Appended and Modified count as entered, along with Registered. Deleted does not,
            ' even though IsEdited reports it.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Confirmation of edited information existance. 
        ''' </summary>
        ''' <returns>Result(True:Edited information existance/False:No edited information)</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Registered is unchanged and so not edited; Deleted is a pending change and counts.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Confirmation of error information existance. 
        ''' </summary>
        ''' <returns>Result(True:Error information existance/False:No error information)</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Confirmation of deleted information Determines that. 
        ''' </summary>
        ''' <returns>Determination result(True:Target information deleting/False:Target information not deleting)</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean

            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
            End Select
            Return False

        End Function

        ''' <summary>
        ''' Confirm whether information exists. 
        ''' </summary>
        ''' <returns>Determination result(True:information exists/False:information not exist)</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Error records count as existing, so a record in OnError or OnErrorDuplicate is still
            ' present. Or evaluates both calls; both only read EditFlag.
            If IsEntry() Or IsError() Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Confirm whether default setting is performed. 
        ''' </summary>
        ''' <param name="strDefaultNo">Default setting value to search</param>
        ''' <returns>Determination result if default setting is performed(True:Default setting/False:Default setting not performed)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both values must be numeric, otherwise the result is False. The comparison is
            ' numeric, so "01" matches "1". Conversion to Integer rounds fractions to even, so
            ' "2.5" matches "2", and a value beyond the Integer range throws OverflowException.
            If IsNumeric(Me.myIndex) = False Then
                Return False
            End If

            ' Compare and judge
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If
            If CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Confirm whether this is the alternate server. 
        ''' </summary>
        ''' <param name="strAlternateServerNumber">Alternate server number to search</param>
        ''' <returns>Determination result(True:Alternate server/False:Not alternate server)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            ' Same test as IsDefault: a numeric comparison of Index with the given number, with
            ' the same rounding and overflow behaviour.
            If IsNumeric(Me.myIndex) = False Then
                Return False
            End If

            ' Compare and judge
            If IsNumeric(strAlternateServerNumber) = False Then
                Return False
            End If
            If CType(Me.myIndex, Integer) = CType(strAlternateServerNumber, Integer) Then
                Return True
            End If


            Return False
        End Function

        ''' <summary>
        ''' Maps the stored text to the enumeration. Text that matches none of the constants,
        ''' including a different letter case, leaves result at the enumeration's zero value.
        ''' </summary>
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            Dim result As CEnumDefine.AuthServerType
            Select Case Me.myServerType
                Case ServerType_ActiveDirectory
                    result = CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    result = CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    result = CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    result = CEnumDefine.AuthServerType.Ldap
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Resets every setting to its field default but leaves Index and EditFlag alone, so the
        ''' record keeps its slot and edit state. Nested settings are replaced with new instances
        ''' rather than cleared, so references held elsewhere stop tracking this record.
        ''' </summary>
        Public Sub SetDefault()

            Me.myEntry = "False"

            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo

        End Sub

#End Region

    End Class
End Namespace
