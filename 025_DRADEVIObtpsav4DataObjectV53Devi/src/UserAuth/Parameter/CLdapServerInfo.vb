' Holds LDAP server connection and search settings as strings, plus a nested CSearchAttributeAuth,
' in an XML-serializable form named LdapServerInfo. The constructor fills in defaults: SSL off,
' SASL authentication, and the standard LDAP and LDAPS ports 389 and 636. Copy duplicates every
' field and deep-copies the nested object through its own Copy. Equals compares the nine members
' in declaration order and stops at the first difference. IsSslOn gives a Boolean view of the
' SslOn string that the serializer skips, so only the string form is written to XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' LDAP情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LdapServerInfo")> _
    Public Class CLdapServerInfo
        ''' <summary>
        ''' Port, timeout and SSL values are kept as strings, so nothing in this class checks that
        ''' they are numeric or in range.
        ''' </summary>
        Private myServerAddress As String
        Private mySslOn As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myTimeOut As String
        Private mySearchBase As String
        Private mySearchAttribute As String
        Private mySearchAttributeAuth As CSearchAttributeAuth

        ''' <summary>
        ''' These are the two values set for AuthenticationMethod in this class. The property setter
        ''' accepts any other string as well.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string gets a non-Nothing value so that Equals can call String.Equals on this
            ' instance's members.
            myServerAddress = ""
            ' "False" is the same text the IsSslOn setter stores for False, so the default matches
            ' the Boolean form.
            mySslOn = "False"
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Sasl
            myTimeOut = "60"
            mySearchBase = ""
            mySearchAttribute = ""
            ' A fresh nested object, so Copy and Equals can call into it without a null check.
            mySearchAttributeAuth = New CSearchAttributeAuth
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdapServerInfo
            Dim objCopy As New CLdapServerInfo
            With objCopy
                .ServerAddress = ServerAddress
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .TimeOut = TimeOut
                .SearchBase = SearchBase
                .SearchAttribute = SearchAttribute
                ' Deep-copying the nested object keeps the two instances from sharing it.
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive on the raw
            ' strings. So SslOn "True" and "true" are unequal even though IsSslOn reads both as
            ' True, and PortNo "389" and "0389" are unequal as well.
            With objInfo
                If Not (ServerAddress.Equals(.ServerAddress)) Then
                    Return False
                End If
                If Not (SslOn.Equals(.SslOn)) Then
                    Return False
                End If
                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If
                If Not (SslPortNo.Equals(.SslPortNo)) Then
                    Return False
                End If
                If Not (AuthenticationMethod.Equals(.AuthenticationMethod)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
                If Not (SearchBase.Equals(.SearchBase)) Then
                    Return False
                End If
                If Not (SearchAttribute.Equals(.SearchAttribute)) Then
                    Return False
                End If
                ' The nested comparison is passed to CSearchAttributeAuth.Equals.
                If Not (SearchAttributeAuth.Equals(.SearchAttributeAuth)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        '<summary>メンバをBooleanに変換します</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Uses Visual Basic string-to-Boolean conversion: "True" and "False" in any letter
                ' case convert directly, and a numeric string gives False for zero and True
                ' otherwise. Any other text, including an empty string, throws
                ' InvalidCastException.
                Return CType(mySslOn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean becomes the string "True" or "False" on assignment, the same form
                ' the constructor uses for its default.
                mySslOn = Value
            End Set
        End Property


    End Class

End Namespace
