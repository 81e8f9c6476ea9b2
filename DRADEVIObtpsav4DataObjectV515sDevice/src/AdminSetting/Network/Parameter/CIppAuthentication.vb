' Holds the settings serialized under the IppAuthentication element as text: two flags, an
' authentication type, a user name, a password and a realm. Both flags are stored as
' "True"/"False" text. IsEnable and IsPasswordEnable expose them again as Booleans; XML ignores
' these two properties, and they rely on VB's implicit String/Boolean conversion. Copy assigns all
' six strings to a new instance, and Equals compares them in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="IppAuthentication")>
    Public Class CIppAuthentication

#Region "Field"
        ''' <summary>
        ''' Flag text. A new instance starts as "False", the same text that CStr(False) gives for
        ''' PasswordEnable below.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Starts as "RequestUserName". The IppAuthType constants below list the
        ''' authentication-type texts this class names, though the setter accepts any string.
        ''' </summary>
        Private myAuthenticationType As String = IppAuthType_RequestUserName
        Private myUserName As String = ""
        Private myPassword As String = ""
        Private myRealm As String = ""
        Private myPasswordEnable As String = CStr(False)
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal value As String)
                myAuthenticationType = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal value As String)
                myRealm = value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
#End Region

        Public Const IppAuthType_RequestUserName = "RequestUserName"
        Public Const IppAuthType_Basic = "Basic"
        Public Const IppAuthType_Digest = "Digest"

        Public Function Copy() As CIppAuthentication
            Dim obj As New CIppAuthentication

            With obj
                .Enable = Enable
                .AuthenticationType = AuthenticationType
                .UserName = UserName
                .Password = Password
                .Realm = Realm
                .PasswordEnable = PasswordEnable

            End With

            Return obj

        End Function

        ''' <summary>
        ''' objInfo and this instance's six fields must not be Nothing. Comparisons are ordinal, so
        ''' a flag of "true" does not equal "True" even though IsEnable reads both as true.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIppAuthentication) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not AuthenticationType.Equals(.AuthenticationType) Then
                    Return False
                End If

                If Not UserName.Equals(.UserName) Then
                    Return False
                End If

                If Not Password.Equals(.Password) Then
                    Return False
                End If

                If Not Realm.Equals(.Realm) Then
                    Return False
                End If

                If Not PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If

            End With

            Return True

        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Converts the text to Boolean implicitly. "True"/"False" in any letter case
                ' converts, while text that is not a Boolean value cannot be converted.
                Return myEnable
            End Get

            Set(ByVal value As Boolean)
                ' Storing a Boolean into the String field writes "True" or "False", the same texts
                ' the field defaults use.
                myEnable = value
            End Set
        End Property
        <XmlIgnore()>
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Same implicit conversion as IsEnable, applied to the PasswordEnable text.
                Return myPasswordEnable
            End Get

            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so Equals treats a flag set through here like the
                ' defaults.
                myPasswordEnable = value
            End Set
        End Property

    End Class

End Namespace
