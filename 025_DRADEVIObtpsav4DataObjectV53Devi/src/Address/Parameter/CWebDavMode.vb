' Keeps WebDAV connection settings as strings for XML serialization: user, password, folder,
' address, port, proxy use and SSL use. Proxy and Ssl hold the texts "On" or "Off". The Boolean
' IsProxy and IsSsl properties, which the serializer skips, read and write those same fields. The
' constructor and SetDefault both go through those Boolean setters, so both fields begin as "Off",
' with the port at "80" and the rest empty. Copy, Equals and GetKeyString each cover all seven
' fields, and GetKeyString joins them into one text.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter

    ''' <summary>
    ''' CWebDavMode
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WebDavMode")> _
    Public Class CWebDavMode


        ''' <summary>PH_WebDAVユーザー名</summary>
        ''' <remarks></remarks>
        Private myUser As String = ""
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>PH_WebDAVパスワード</summary>
        ''' <remarks></remarks>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>PH_WebDAVフォルダ名</summary>
        ''' <remarks></remarks>
        Private myFolder As String = ""
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        ''' <summary>PH_WebDAVアドレス</summary>
        ''' <remarks></remarks>
        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        ''' <summary>PH_WebDAVポート番号</summary>
        ''' <remarks></remarks>
        Private myPortNo As String = "80"    'defaultは"80"
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>PH_WebDAV Proxy使用</summary>
        ''' <remarks></remarks>
        Private myProxy As String
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property

        ''' <summary>PH_WebDAV SSL通信の使用</summary>
        ''' <remarks></remarks>
        Private mySsl As String
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property


        ''' <summary>定数「Proxy使用：On」</summary>
        ''' <remarks></remarks>
        Public Const WebDavProxy_ON As String = "On"

        ''' <summary>定数「Proxy使用：Off」</summary>
        ''' <remarks></remarks>
        Public Const WebDavProxy_OFF As String = "Off"

        ''' <summary>定数「SSL通信の使用：On」</summary>
        ''' <remarks></remarks>
        Public Const WebDavSsl_ON As String = "On"

        ''' <summary>定数「SSL通信の使用：Off」</summary>
        ''' <remarks></remarks>
        Public Const WebDavSsl_OFF As String = "Off"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Goes through the Boolean setter so the stored text is the WebDavProxy_OFF constant
            ' rather than Nothing. This keeps Proxy.Equals in Equals from running on Nothing.
            IsProxy = False
            IsSsl = False
        End Sub


        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode

            'copy
            Dim myData As New CWebDavMode

            ' Every field is copied as its stored text, including Proxy and Ssl, so a value other
            ' than "On" or "Off" survives the copy unchanged.
            With myData
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                .Proxy = Proxy
                .Ssl = Ssl

            End With

            Return myData

        End Function


        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            With objInfo

                ' Runs ordinal, case-sensitive compares in field order, and the first difference
                ' returns False. A Nothing in one of this instance's fields raises an exception.
                If Not User.Equals(.User) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not Folder.Equals(.Folder) Then
                    Return False
                End If
                If Not Address.Equals(.Address) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not Ssl.Equals(.Ssl) Then
                    Return False
                End If
            End With

            Return True

        End Function


        ''' <summary>
        ''' デフォルト値をset
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            ' Matches the port in the field initializer.
            myPortNo = "80"
            IsProxy = False
            IsSsl = False

        End Sub


#Region "Property"

        ''' <summary>独自：Elementタグの値を保存</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsProxy() As Boolean
            Get
                ' Only text equal to the On constant gives True; "Off", an empty string or Nothing
                ' all give False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Any True stores "On" and any False stores "Off", so after this setter the field
                ' holds one of the two constants.
                If value Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If

            End Set
        End Property

        ''' <summary>独自：Elementタグの値を保存</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSsl() As Boolean
            Get
                If mySsl = WebDavSsl_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If

            End Set
        End Property

#End Region

        ''' <summary>
        ''' キー項目のまとまりの文字列を返す｡
        ''' </summary>
        ''' <returns>キー項目の文字列</returns>
        ''' <remarks></remarks> 
        Public Function GetKeyString() As String
            ' Each field is followed by CrLf, the last one included. For User "u" with every other
            ' field at its default, the result is "u", four CrLf, "80", CrLf, "Off", CrLf, "Off",
            ' CrLf.
            Dim str As New StringBuilder

            str.Append(myUser)
            str.Append(ControlChars.CrLf)
            str.Append(myPassword)
            str.Append(ControlChars.CrLf)
            str.Append(myFolder)
            str.Append(ControlChars.CrLf)
            str.Append(myAddress)
            str.Append(ControlChars.CrLf)
            str.Append(myPortNo)
            str.Append(ControlChars.CrLf)
            ' Proxy and Ssl go in as their stored texts. A Nothing there appends no text but still
            ' gets its CrLf.
            str.Append(myProxy)
            str.Append(ControlChars.CrLf)
            str.Append(mySsl)
            str.Append(ControlChars.CrLf)

            Return str.ToString

        End Function


    End Class

End Namespace
