' Holds the connection settings for one FTP server destination as an XML-serializable data object:
' user, password, folder, address, port and three on/off options. Every value is kept as a string,
' so XmlSerializer writes the public string properties as they are, while the Boolean Is*
' properties convert to and from that text and are skipped by serialization. Copy duplicates the
' settings, Equals compares them, SetDefault resets them, and GetKeyString joins them into a
' single key string.
Option Explicit On 
Option Strict On
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' The flags travel in XML through Proxy, Anonymous and Passive as "True"/"False" text, because
    ''' the Is* wrappers carry XmlIgnore.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFtpServerMode
        ''' <summary>ユーザー名</summary>
        Private myUser As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>保存先フォルダ</summary>
        Private myFolder As String = ""
        ''' <summary>FTPサーバアドレス</summary>
        Private myAddress As String = ""
        ''' <summary>FTPサーバポート番号</summary>
        Private myPortNo As String = "21" ' 'Default '21'
        ''' <summary>プロクシ経由（未設定、set）</summary>
        Private myProxy As String = CStr(False)
        ''' <summary>匿名ログイン（未設定、set）</summary>
        Private myAnonymous As String = CStr(False)
        ''' <summary>パッシブモード（未設定、set）</summary>
        Private myPassive As String = CStr(False)

        ''' <summary>ユーザー名</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>保存先フォルダ</summary>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property
        ''' <summary>FTPサーバアドレス</summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
        ''' <summary>FTPサーバポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>プロクシ経由（未設定、set）</summary>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property
        ''' <summary>匿名ログイン（未設定、set）</summary>
        Public Property Anonymous() As String
            Get
                Return myAnonymous
            End Get
            Set(ByVal Value As String)
                myAnonymous = Value
            End Set
        End Property
        ''' <summary>パッシブモード（未設定、set）</summary>
        Public Property Passive() As String
            Get
                Return myPassive
            End Get
            Set(ByVal Value As String)
                myPassive = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults come from the field initializers: port "21", each flag "False", every other
        ''' field empty. These are the same values SetDefault assigns.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CFtpServerMode
            ' Every member is a String and strings are immutable, so copying through the
            ' properties yields an independent object. A member of a reference type added later
            ' would need its own Copy call here.
            Dim [myClass] As New CFtpServerMode
            With [myClass]
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                .Proxy = Proxy
                .Anonymous = Anonymous
                .Passive = Passive
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpServerMode) As Boolean
            ' objInfo must not be Nothing. The text fields are compared with String.Equals, which
            ' is ordinal and case-sensitive, so "Host" and "host" differ.
            Dim obj As CFtpServerMode = objInfo

            If User.Equals(obj.User) = False Then Return False
            If Password.Equals(obj.Password) = False Then Return False
            If Folder.Equals(obj.Folder) = False Then Return False
            If Address.Equals(obj.Address) = False Then Return False
            If PortNo.Equals(obj.PortNo) = False Then Return False
            ' The flags are compared as Booleans through CBool, so raw text "true" and "True"
            ' count as equal here even though the strings differ.
            If IsProxy.Equals(obj.IsProxy) = False Then Return False
            If IsAnonymous.Equals(obj.IsAnonymous) = False Then Return False
            If IsPassive.Equals(obj.IsPassive) = False Then Return False

            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' CBool parses "True"/"False" in any case, and numeric text too. Other text, such
                ' as "" assigned through Proxy, makes this getter throw InvalidCastException,
                ' which would also break Equals.
                Return CBool(myProxy)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", so values written here round-trip through both XML and
                ' CBool.
                myProxy = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAnonymous() As Boolean
            Get
                Return CBool(myAnonymous)
            End Get
            Set(ByVal Value As Boolean)
                myAnonymous = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsPassive() As Boolean
            Get
                Return CBool(myPassive)
            End Get
            Set(ByVal Value As Boolean)
                myPassive = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' These must match the field initializers so that a reset object equals a freshly
        ''' constructed one.
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "21" ' 'Default '21'
            myProxy = CStr(False)
            myAnonymous = CStr(False)
            myPassive = CStr(False)
        End Sub
        ''' <summary>
        ''' Joins the raw fields in the order address, port, folder, user, password, proxy,
        ''' anonymous, passive, ending each one with CrLf. For example, Address "host" with all
        ''' other values at their defaults gives "host", "21", three empty lines, then "False" three
        ''' times. Because the flags are taken as raw text here, "true" and "True" produce different
        ''' keys even though Equals treats them as equal.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim key As New StringBuilder
            key.Append(myAddress)
            key.Append(ControlChars.CrLf)
            key.Append(myPortNo)
            key.Append(ControlChars.CrLf)
            key.Append(myFolder)
            key.Append(ControlChars.CrLf)
            key.Append(myUser)
            key.Append(ControlChars.CrLf)
            key.Append(myPassword)
            key.Append(ControlChars.CrLf)
            key.Append(myProxy)
            key.Append(ControlChars.CrLf)
            key.Append(myAnonymous)
            key.Append(ControlChars.CrLf)
            key.Append(myPassive)
            key.Append(ControlChars.CrLf)
            Return key.ToString
        End Function

    End Class
End Namespace
