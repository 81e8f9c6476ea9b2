' Holds the settings for sending to a WebDAV destination (user, password, folder, address, port,
' proxy flag and SSL flag) as strings for XmlSerializer under the type name WebDavMode. The
' constructor and SetDefault both produce the same baseline: empty credentials and location, port
' 80, and both flags Off. The flags are stored as the On and Off constants and are read or written
' as Booleans through IsProxy and IsSsl, which are left out of the XML. Copy and Equals work field
' by field on the raw strings. GetKeyString joins the same seven fields into one CR LF separated
' string for key comparison.
Option Strict On
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter
    ''' <summary>
    ''' WebDAV送信設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="WebDavMode")> _
    Public Class CWebDavMode


        ''' <summary>
        ''' WebDavProxy ON
        ''' </summary>
        ''' <remarks></remarks>
        Public Const WebDavProxy_ON As String = "On"

        ''' <summary>
        ''' WebDavProxy OFF
        ''' </summary>
        ''' <remarks></remarks>
        Public Const WebDavProxy_OFF As String = "Off"

        ''' <summary>
        ''' WebDavSsl ON
        ''' </summary>
        ''' <remarks></remarks>
        Public Const WebDavSsl_ON As String = "On"

        ''' <summary>
        ''' WebDavSsl OFF
        ''' </summary>
        ''' <remarks></remarks>
        Public Const WebDavSsl_OFF As String = "Off"

#Region " XMLシリアル化用メンバ "

        ''' <summary>
        ''' User
        ''' </summary>
        Private myUser As String

        ''' <summary>
        ''' Password
        ''' </summary>
        Private myPassword As String

        ''' <summary>
        ''' Folder
        ''' </summary>
        Private myFolder As String

        ''' <summary>
        ''' Address
        ''' </summary>
        Private myAddress As String

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' Proxy
        ''' </summary>
        Private myProxy As String

        ''' <summary>
        ''' Ssl
        ''' </summary>
        Private mySsl As String

#End Region

        ''' <summary>
        ''' レコードセパレータ
        ''' </summary>
        Private Const mySeparator As String = Chr(13) & Chr(10)

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property


        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Folder
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Proxy
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property

        ''' <summary>
        ''' Ssl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' ''デフォルト値をセット
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            ' The port is kept as text with 80 as the default. Equals and GetKeyString treat it as
            ' a plain string, so 080 would not equal 80.
            myPortNo = "80"
            ' Writing through IsProxy and IsSsl stores the Off constant, so the serialized Proxy
            ' and Ssl elements start as Off rather than empty.
            IsProxy = False
            IsSsl = False
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode
            ' Copies the raw strings, including Proxy and Ssl. A flag value other than On or Off
            ' therefore survives the copy unchanged instead of being normalized through IsProxy or
            ' IsSsl.
            Dim objInfo As New CWebDavMode()
            objInfo.User = Me.User
            objInfo.Password = Me.Password
            objInfo.Folder = Me.Folder
            objInfo.Address = Me.Address
            objInfo.PortNo = Me.PortNo
            objInfo.Proxy = Me.Proxy
            objInfo.Ssl = Me.Ssl
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            Dim objCompareInfo As CWebDavMode
            objCompareInfo = CType(objInfo, CWebDavMode)

            ' objInfo must not be Nothing. Fields are checked in the same order GetKeyString uses,
            ' with case-sensitive ordinal comparison, and the first difference returns False.
            With objCompareInfo
                If Not Me.User.Equals(.User) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                ' The flags are compared as stored text, so an empty Proxy and Off count as
                ' different even though IsProxy reads both as False.
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If
            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

#Region " SetDefault メソッド "
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same baseline as the constructor; keep the two in step so that a reset object equals
            ' a newly constructed one.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub
#End Region

#Region " XMLシリアル化用"
        ''' <summary>
        ''' Proxy
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only the exact, case-sensitive text On reads as True; Off, on, an empty string
                ' and Nothing all read as False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants, so values set through this property
                ' compare cleanly in Equals.
                If Value Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Ssl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Same rule as IsProxy: only the exact text On reads as True.
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes On or Off and never any other text.
                If Value Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Key比較用の文字列を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Keyになる情報を順番に文字列として追加する
            Dim myRecord As New StringBuilder
            ' Builds the key from the same seven fields that Equals checks, in the same order,
            ' each followed by CR LF, so objects with equal fields give equal keys. Example: user
            ' u, password p, empty folder, address a, port 80 and both flags Off give u CRLF p
            ' CRLF CRLF a CRLF 80 CRLF Off CRLF Off CRLF.
            myRecord.Append(myUser)
            ' The separator keeps field boundaries visible, so user ab with an empty password
            ' gives a different key from user a with password b.
            myRecord.Append(mySeparator)
            myRecord.Append(myPassword)
            myRecord.Append(mySeparator)
            myRecord.Append(myFolder)
            myRecord.Append(mySeparator)
            myRecord.Append(myAddress)
            myRecord.Append(mySeparator)
            myRecord.Append(myPortNo)
            myRecord.Append(mySeparator)
            ' Proxy and Ssl go into the key as raw text, not as their Boolean meaning.
            myRecord.Append(myProxy)
            myRecord.Append(mySeparator)
            myRecord.Append(mySsl)
            ' The last field also gets a trailing separator, so the key always ends in CR LF.
            myRecord.Append(mySeparator)

            ' StringBuilder.Append adds nothing for a Nothing string, so a Nothing field and an
            ' empty field give the same key.
            Return myRecord.ToString
        End Function
    End Class

End Namespace
