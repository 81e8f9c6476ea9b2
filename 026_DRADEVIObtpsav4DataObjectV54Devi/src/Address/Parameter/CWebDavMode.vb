' Holds WebDAV connection settings (user, password, folder, address, port, and proxy and SSL
' switches) as strings for XML serialization under the type name WebDavMode. The Proxy and Ssl
' strings are the serialized form, while IsProxy and IsSsl are XML-ignored Boolean views that read
' and write those same fields as "On" or "Off". The constructor and SetDefault apply the same
' defaults: port "80" and both switches "Off". Copy, Equals and GetKeyString each walk all seven
' string fields, so a new field has to be added to all three to take part in cloning, comparison
' and the key.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter

    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode

        ''' <summary>プロキシ使用（On）</summary>
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>プロキシ使用（Off）</summary>
        Public Const WebDavProxy_OFF As String = "Off"
        ''' <summary>SSL使用（On）</summary>
        Public Const WebDavSsl_ON As String = "On"
        ''' <summary>SSL使用（Off）</summary>
        Public Const WebDavSsl_OFF As String = "Off"

        ''' <summary>
        ''' These fields have no initializers, but the constructor sets every one of them, so a
        ''' newly built instance holds no Nothing here.
        ''' </summary>
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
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

        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

        Public Sub New()
            Me.myUser = ""
            Me.myPassword = ""
            Me.myFolder = ""
            Me.myAddress = ""
            ' The port is kept as text, so "80" and "080" count as different values in Equals and
            ' in the key string.
            Me.myPortNo = "80"
            ' Setting the Boolean views writes "Off" into the Proxy and Ssl fields, which is the
            ' same text as the Off constants above.
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CWebDavMode
            ' New runs the constructor, so the defaults are written first and then overwritten by
            ' every field below.
            Dim wRetWork As New CWebDavMode

            With wRetWork
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' The raw strings are copied, not the Boolean views, so a value such as "on"
                ' survives the copy unchanged.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            With objInfo
                ' These are ordinal, case-sensitive checks that stop at the first differing field,
                ' so Proxy "on" and "On" count as different.
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.Folder.Equals(.Folder) = False Then Return False
                If Me.Address.Equals(.Address) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.Proxy.Equals(.Proxy) = False Then Return False
                If Me.Ssl.Equals(.Ssl) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            ' Writes the same values as the constructor, so a reset instance equals a freshly
            ' constructed one.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' This is an exact, case-sensitive match: only the text "On" reads as True, and
                ' any other stored text, including "on", reads as False.
                If Me.myProxy = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two canonical strings, so a value set here serializes
                ' as "On" or "Off".
                If value = True Then
                    Me.myProxy = "On"
                Else
                    Me.myProxy = "Off"
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Follows the same rule as IsProxy: only the exact text "On" gives True.
                If Me.mySsl = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.mySsl = "On"
                Else
                    Me.mySsl = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Joins the seven raw fields in a fixed order and puts CR LF after each one, including the
        ''' last. For example, user "u", password "p", folder "f", address "a", port "80" and both
        ''' switches off give "u", "p", "f", "a", "80", "Off", "Off", each followed by CR LF. The
        ''' password is part of the text, so the key changes whenever the password does.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim sbText As New StringBuilder
            sbText.Append(Me.myUser)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.myPassword)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.myFolder)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.myAddress)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.myPortNo)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.myProxy)
            sbText.Append(ControlChars.CrLf)
            sbText.Append(Me.mySsl)
            sbText.Append(ControlChars.CrLf)
            Return sbText.ToString
        End Function
    End Class

End Namespace
