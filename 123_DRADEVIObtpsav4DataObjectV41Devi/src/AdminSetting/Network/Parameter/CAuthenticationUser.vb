' Holds one authentication entry (index, user, password, domain and a password-enabled switch) as
' XML-serializable strings. The constructor sets every field to a non-Nothing value, so Copy and
' Equals, which use the fields directly, work on a fresh instance. Copy duplicates all five
' strings, and Equals compares them in order with ordinal comparison. IsPasswordEnable gives a
' Boolean view of the PasswordEnable text and is XmlIgnore, so only the text form is serialized.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 認証情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationUser")> _
    Public Class CAuthenticationUser
        Private myIndex As String
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        ''' <summary>
        ''' Holds Boolean text ("True"/"False") rather than On/Off. IsPasswordEnable writes it, and
        ''' PasswordEnable reads it as a plain string.
        ''' </summary>
        Private myPasswordEnable As String

        ''' <summary>
        '''  index プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get

            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        '''  User プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property User() As String
            Get
                Return (myUser)
            End Get

            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Password プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Password() As String
            Get
                Return (myPassword)
            End Get

            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        '''  DomainName プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property DomainName() As String
            Get
                Return (myDomainName)
            End Get

            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property


        ''' <summary>
        ''' PasswordEnable プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property PasswordEnable() As String
            Get
                Return (myPasswordEnable)
            End Get

            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let the String.Equals calls in Equals work on a
            ' new entry.
            myIndex = ""
            myUser = ""
            myPassword = ""
            myDomainName = ""
            ' Assigning False to this String field stores "False", so IsPasswordEnable starts
            ' False.
            myPasswordEnable = False
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUser
            Dim objInfo As CAuthenticationUser = New CAuthenticationUser()

            ' All five members are strings, so assigning them is enough for an independent copy.
            With objInfo
                .Index = Me.Index
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
                .PasswordEnable = Me.PasswordEnable
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            ' objInfo must not be Nothing. Every field takes part, the password included, and
            ' comparisons are ordinal and case-sensitive, so "False" against "false" in
            ' PasswordEnable makes two entries unequal.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return (False)
                End If
                If Not Me.User.Equals(.User) Then
                    Return (False)
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return (False)
                End If
                If Not Me.DomainName.Equals(.DomainName) Then
                    Return (False)
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' PasswordEnableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsPasswordEnable() As Boolean
            Get
                ' Uses implicit String-to-Boolean conversion: "True" gives True and "False" gives
                ' False. Text that is neither a Boolean literal nor a number throws
                ' InvalidCastException.
                Return (myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the same form the constructor uses.
                myPasswordEnable = Value
            End Set
        End Property

    End Class

End Namespace
