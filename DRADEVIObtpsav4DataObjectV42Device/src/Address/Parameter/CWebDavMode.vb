' Holds WebDAV connection settings as seven strings that XmlSerializer writes under the type name
' WebDavMode, with IsProxy and IsSsl as Boolean views of the Proxy and Ssl text that are kept out
' of XML. The constructor and SetDefault set identical start values, Copy and Equals work on the
' raw strings, and GetKeyString joins every field into one text that changes whenever any field
' changes.
Namespace Address.Parameter
''' <summary>
''' WebDAV動作モードプロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="WebDavMode")> _
Public Class CWebDavMode
    ''' <summary>
    ''' Every field is a String, including the port number, so Equals and GetKeyString compare and
    ''' join text and never parse numbers.
    ''' </summary>
    Private myUser As String
    Private myPassword As String
    Private myFolder As String
    Private myAddress As String
    Private myPortNo As String
    Private myProxy As String
    Private mySsl As String

    ''' <summary>プロキシ設定：あり (ComWebDavProxy_ON)</summary>
    Public Const WebDavProxy_ON As String = "On"

    ''' <summary>プロキシ設定：なし (ComWebDavProxy_OFF)</summary>
    Public Const WebDavProxy_OFF As String = "Off"

    ''' <summary>SSL設定：利用する (ComWebDavSsl_ON)</summary>
    Public Const WebDavSsl_ON As String = "On"

    ''' <summary>SSL設定：利用しない (ComWebDavSsl_OFF)</summary>
    Public Const WebDavSsl_OFF As String = "Off"

    ''' <summary>ユーザ名プロパティ</summary>
    Public Property User() As String
        Get
            User = myUser
        End Get
        Set(ByVal Value As String)
            myUser = Value
        End Set
    End Property

    ''' <summary>パスワードプロパティ</summary>
    Public Property Password() As String
        Get
            Password = myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property

    ''' <summary>フォルダプロパティ</summary>
    Public Property Folder() As String
        Get
            Folder = myFolder
        End Get
        Set(ByVal Value As String)
            myFolder = Value
        End Set
    End Property

    ''' <summary>ホスト名/IPアドレスプロパティ</summary>
    Public Shadows Property Address() As String
        Get
            Address = myAddress
        End Get
        Set(ByVal Value As String)
            myAddress = Value
        End Set
    End Property

    ''' <summary>ポート番号プロパティ</summary>
    Public Property PortNo() As String
        Get
            PortNo = myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property

    ''' <summary>プロキシ設定プロパティ</summary>
    Public Property Proxy() As String
        Get
            Proxy = myProxy
        End Get
        Set(ByVal Value As String)
            myProxy = Value
        End Set
    End Property

    ''' <summary>SSL設定</summary>
    Public Property Ssl() As String
        Get
            Ssl = mySsl
        End Get
        Set(ByVal Value As String)
            mySsl = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        myUser = ""
        myPassword = ""
        myFolder = ""
        myAddress = ""
        ' The port is kept as text; the default "80" is compared as a string, so "080" would not
        ' equal it.
        myPortNo = "80"
        ' Sets Proxy and Ssl through the Boolean properties, which store WebDavProxy_OFF and
        ' WebDavSsl_OFF, so both start as "Off" rather than empty.
        IsProxy = False
        IsSsl = False
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CWebDavMode
        Dim objNew As New CWebDavMode
        With objNew
            .User = User
            .Password = Password
            .Folder = Folder
            .Address = Address
            .PortNo = PortNo
            ' Copies the raw Proxy and Ssl strings instead of going through IsProxy and IsSsl, so
            ' values other than "On" or "Off" survive the copy unchanged.
            .Proxy = Proxy
            .Ssl = Ssl
        End With
        Copy = objNew
    End Function

    ''' <summary>インスタンス比較関数</summary>
    Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
        With objInfo
            ' Each string is compared ordinally in field order and the first mismatch returns
            ' False; objInfo must not be Nothing.
            If Not (User.Equals(.User)) Then
                Equals = False
                Exit Function
            End If
            If Not (Password.Equals(.Password)) Then
                Equals = False
                Exit Function
            End If
            If Not (Folder.Equals(.Folder)) Then
                Equals = False
                Exit Function
            End If
            If Not (Address.Equals(.Address)) Then
                Equals = False
                Exit Function
            End If
            If Not (PortNo.Equals(.PortNo)) Then
                Equals = False
                Exit Function
            End If
            If Not (Proxy.Equals(.Proxy)) Then
                Equals = False
                Exit Function
            End If
            If Not (Ssl.Equals(.Ssl)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' デフォルト設定
    ''' </summary>
    Public Sub SetDefault()
        ' Must match the constructor's values so a reset instance compares equal to a new one.
        myUser = ""
        myPassword = ""
        myFolder = ""
        myAddress = ""
        myPortNo = "80"
        IsProxy = False
        IsSsl = False
    End Sub

    ''' <summary>プロキシ設定フラグプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsProxy() As Boolean
        Get
            ' Only text matching WebDavProxy_ON reads as True; "Off", an empty string or any other
            ' value reads as False.
            If myProxy = WebDavProxy_ON Then
                IsProxy = True
            Else
                IsProxy = False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes one of the two constants, so after any Boolean assignment Proxy holds exactly
            ' "On" or "Off".
            If Value Then
                myProxy = WebDavProxy_ON
            Else
                myProxy = WebDavProxy_OFF
            End If
        End Set
    End Property

    ''' <summary>SSL設定フラグプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSsl() As Boolean
        Get
            ' Same rule as IsProxy: only text matching WebDavSsl_ON reads as True.
            If mySsl = WebDavSsl_ON Then
                IsSsl = True
            Else
                IsSsl = False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                mySsl = WebDavSsl_ON
            Else
                mySsl = WebDavSsl_OFF
            End If
        End Set
    End Property

    ''' <summary>キー文字列取得プロパティ</summary>
    Public Function GetKeyString() As String
        Dim sBuild As New System.Text.StringBuilder
        sBuild.Append(myUser)
        sBuild.Append(vbCrLf)
        sBuild.Append(myPassword)
        sBuild.Append(vbCrLf)
        sBuild.Append(myFolder)
        sBuild.Append(vbCrLf)
        sBuild.Append(myAddress)
        sBuild.Append(vbCrLf)
        sBuild.Append(myPortNo)
        sBuild.Append(vbCrLf)
        sBuild.Append(myProxy)
        sBuild.Append(vbCrLf)
        sBuild.Append(mySsl)
        sBuild.Append(vbCrLf)
        Return sBuild.ToString()
    End Function

End Class
End Namespace
