' Holds WebDAV connection settings as strings: user, password, folder, address, port number and
' two On/Off switches for proxy and SSL. The switches are stored as text in Proxy and Ssl, which
' XML serialization writes. IsProxy and IsSsl are XmlIgnore Boolean views that translate to and
' from the On and Off constants. The constructor and SetDefault apply the same defaults. Copy and
' Equals walk all seven string fields, and GetKeyString joins them into one line-separated string.
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode

#Region "variables"
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        Private myPortNo As String


        ''' <summary>
        ''' Raw switch text. Only a value equal to WebDavProxy_ON reads as True through IsProxy.
        ''' </summary>
        Private myProxy As String
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Private mySsl As String
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

#End Region

#Region " Properties "
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(Value As String)
                myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(Value As String)
                myFolder = Value
            End Set
        End Property
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(Value As String)
                myAddress = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(Value As String)
                myProxy = Value
            End Set
        End Property
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(Value As String)
                mySsl = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()

            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            ' The port is kept as text and defaults to 80.
            myPortNo = "80"

            ' Going through the Boolean setters stores Off in both switch fields, so they start
            ' non-null like the other strings, which Equals relies on.
            IsProxy = False
            IsSsl = False


        End Sub

        ''' <summary>
        ''' The switches are copied as raw strings, not through IsProxy and IsSsl, so a value that
        ''' is neither On nor Off is kept exactly in the copy.
        ''' </summary>
        Public Function Copy() As CWebDavMode
            Dim objInfo As New CWebDavMode()
            With objInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Chosen only for arguments typed CWebDavMode. Each String.Equals is case-sensitive, so a
        ''' Proxy of on differs from On here. A field holding Nothing on this instance, or a Nothing
        ''' objInfo, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            With objInfo
                If (Me.User.Equals(.User) = False) Then
                    Return False
                End If
                If (Me.Password.Equals(.Password) = False) Then
                    Return False
                End If
                If (Me.Folder.Equals(.Folder) = False) Then
                    Return False
                End If
                If (Me.Address.Equals(.Address) = False) Then
                    Return False
                End If

                If (Me.PortNo.Equals(.PortNo) = False) Then
                    Return False
                End If

                If (Me.Proxy.Equals(.Proxy) = False) Then
                    Return False
                End If
                If (Me.Ssl.Equals(.Ssl) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function


        ''' <summary>
        ''' Must stay in step with the constructor; both reset every field to the same values, so a
        ''' reset object compares equal to a new one.
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"

            IsProxy = False
            IsSsl = False

        End Sub

        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Any other content, including an empty string or Nothing, reads as False.
                If myProxy = WebDavProxy_ON Then
                    Return (True)

                Else
                    Return (False)

                End If
            End Get
            Set(Value As Boolean)
                If (Value = True) Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' As with IsProxy, only text equal to WebDavSsl_ON reads as True.
                If mySsl = WebDavSsl_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(Value As Boolean)
                If (Value = True) Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Joins all seven fields in a fixed order, each followed by vbCrLf. A default instance
        ''' gives four empty lines, then 80, Off and Off, each ending in CRLF. A field holding
        ''' Nothing appends nothing, so it yields the same key as an empty string even though Equals
        ''' treats the two differently. The password is part of the key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim builder As New StringBuilder
            builder.Append(myUser)
            builder.Append(vbCrLf)
            builder.Append(myPassword)
            builder.Append(vbCrLf)
            builder.Append(myFolder)
            builder.Append(vbCrLf)
            builder.Append(myAddress)
            builder.Append(vbCrLf)
            builder.Append(myPortNo)
            builder.Append(vbCrLf)
            builder.Append(myProxy)
            builder.Append(vbCrLf)
            builder.Append(mySsl)
            builder.Append(vbCrLf)

            Return builder.ToString
        End Function

#End Region

    End Class
  
End Namespace
