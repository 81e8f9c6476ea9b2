' Holds WebDAV connection settings as strings serialized to XML as WebDavMode: user, password,
' folder, address, port, and On/Off text for proxy and SSL. IsProxy and IsSsl are Boolean views
' over the Proxy and Ssl text and are excluded from the XML, so only the On/Off strings are
' written. The constructor and SetDefault set the same values: port "80" and both switches Off.
' Copy and Equals work field by field on the raw strings, and GetKeyString joins all seven fields
' into one line-separated string.
Option Explicit On

Namespace Address.Parameter
    '
    ' WebDavModeオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String

        ''' <summary>
        ''' The Boolean setters write only these texts; the string setters for Proxy and Ssl accept
        ''' any text.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"

        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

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
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            ' The port is kept as text; neither this code nor the setter checks that it is
            ' numeric.
            myPortNo = "80"

            ' Sets myProxy and mySsl to "Off" through the Boolean setters, so both fields are
            ' non-Nothing after construction.
            IsProxy = False
            IsSsl = False
        End Sub


        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CWebDavMode
            Dim objInfo As New CWebDavMode

            With objInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' Raw text is copied, so a Proxy or Ssl value other than On/Off survives the copy
                ' unchanged.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            With objInfo
                ' Every field is compared ordinally and case-sensitively, so port "80" and "080"
                ' differ, as do "On" and "on". objInfo and all of its fields must be non-Nothing.
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.Folder.Equals(.Folder) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.Proxy.Equals(.Proxy) = False Then
                    Return False
                End If
                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same values as the constructor, restoring an existing instance in place.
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
                ' Any text other than "On" reads as False, including "Off", an empty string and
                ' Nothing.
                If myProxy = WebDavProxy_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                If mySsl = WebDavSsl_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property


        Public Function GetKeyString() As String
            ' Each of the seven fields is followed by vbNewLine (CR LF), the last one included.
            ' Example: user "u", password "p", empty folder, address "h", port "80", and proxy and
            ' SSL Off give "u", "p", "", "h", "80", "Off", "Off", each ending in CR LF. A Nothing
            ' field adds no text but keeps its line break, so field positions stay aligned.
            Dim strBuilder As New System.Text.StringBuilder
            strBuilder.Append(myUser)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(myPassword)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(myFolder)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(myAddress)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(myPortNo)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(myProxy)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(mySsl)
            strBuilder.Append(vbNewLine)
            Return strBuilder.ToString
        End Function

    End Class
End Namespace
