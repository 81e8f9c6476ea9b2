' Holds WebDAV connection settings: user, password, folder, address, port, proxy and SSL. All are
' kept as strings, so they serialize as text. The constructor and SetDefault set the same values:
' empty user, password, folder and address, port "80", and proxy and SSL "Off" through the IsProxy
' and IsSsl setters. IsProxy and IsSsl are Boolean views over the Proxy and Ssl text and are left
' out of XML. Copy and Equals cover all seven strings, and GetKeyString joins them into one
' CRLF-separated string.
Namespace Address.Parameter
    ''' <summary>
    ''' WebDavMode
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.Address.Parameter")> _
    Public Class CWebDavMode
    #Region "Variable declaration"
        ''' <summary>
        ''' These fields have no initializers. The constructor assigns every one of them, so a new
        ''' instance has no Nothing field.
        ''' </summary>
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        ''' <summary>
        ''' The port is text, not a number, so "80" and "080" are stored and compared as different
        ''' values.
        ''' </summary>
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String

        ''' <summary>
        ''' These On/Off pairs are the only text the IsProxy and IsSsl setters write.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"

        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"
    #End Region

    #Region "Property"
        ''' <summary>
        ''' User
        ''' </summary>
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
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property
    #End Region

    #Region "constructor"
        Sub New()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            ' Going through the Boolean setters writes "Off" into Proxy and Ssl. That gives both
            ' fields concrete text for Equals and GetKeyString.
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub
    #End Region

    #Region "public function"
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWebDavMode

            Dim objInfo As CWebDavMode = Nothing
            objInfo = New CWebDavMode
            With objInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' Proxy and Ssl are copied as raw text, so a value other than On or Off comes
                ' through the copy unchanged.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            With objInfo
                ' Each field is compared ordinally and case-sensitively, stopping at the first
                ' difference. objInfo and every field on this object must be non-Nothing. That
                ' holds after the constructor unless a setter received Nothing.
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.Folder.Equals(.Folder) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.Ssl.Equals(.Ssl) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Set Default
        ''' </summary>
        Public Sub SetDefault()
            ' These are the same values as the constructor sets, so a reset object Equals a newly
            ' built one.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

    #Region "IsProxy"
        ''' <summary>
        ''' IsProxy
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only text equal to On reads as True. Off, an empty string or any other text
                ' reads as False.
                If myProxy = CWebDavMode.WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' This always writes one of the two constants, so setting True and then reading
                ' gives True back.
                If value Then
                    myProxy = CWebDavMode.WebDavProxy_ON
                Else
                    myProxy = CWebDavMode.WebDavProxy_OFF
                End If
            End Set
        End Property
    #End Region

    #Region "IsSsl"
        ''' <summary>
        ''' IsSsl
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' The same rule as IsProxy applies: only On reads as True.
                If mySsl = CWebDavMode.WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySsl = CWebDavMode.WebDavSsl_ON
                Else
                    mySsl = CWebDavMode.WebDavSsl_OFF
                End If
            End Set
        End Property
    #End Region

    #Region "GetKeyString"
        ''' <summary>
        ''' GetKeyString
        ''' </summary>
        Public Function GetKeyString() As String
            ' Each field is followed by a CRLF, including the last, so the result has seven
            ' terminated lines, and a Nothing field appends nothing. For a default object the
            ' result is four empty lines followed by "80", "Off" and "Off", each ending in CRLF.
            ' The password text is part of the key.
            Dim strBuffer As New System.Text.StringBuilder

            strBuffer.Append(myUser)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(myPassword)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(myFolder)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(myAddress)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(myPortNo)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(myProxy)
            strBuffer.Append(vbCrLf)
            strBuffer.Append(mySsl)
            strBuffer.Append(vbCrLf)

            Return strBuffer.ToString
        End Function
    #End Region

    #End Region

    End Class
End Namespace
