' Holds WebDAV connection settings as strings for XML serialization: user, password, folder,
' address, port, and the proxy and SSL switches. The switches are stored as "On" or "Off" text and
' exposed as Booleans through IsProxy and IsSsl; the constructor and SetDefault use these to set
' both switches to "Off". Copy duplicates the raw strings, and Equals compares all seven
' ordinally. GetKeyString joins the same seven values into one line-separated string.
Option Explicit On

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="WebDavMode")> Public Class CWebDavMode
        ''' <summary>
        ''' Proxy On
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"

        ''' <summary>
        ''' Proxy Off
        ''' </summary>
        Public Const WebDavProxy_OFF As String = "Off"

        ''' <summary>
        ''' SSL On
        ''' </summary>
        Public Const WebDavSsl_ON As String = "On"

        ''' <summary>
        ''' SSL Off
        ''' </summary>
        Public Const WebDavSsl_OFF As String = "Off"

        ''' <summary>
        ''' Sets both switches through the flag properties, since myProxy and mySsl have no
        ''' initializer and would otherwise stay Nothing.
        ''' </summary>
        Public Sub New()
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

#Region "Properties"
        Private myUser As String = ""
        ''' <summary>
        ''' User
        ''' </summary>
        Public Property [User]() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Private myPassword As String = ""
        ''' <summary>
        ''' Password
        ''' </summary>
        Public Property [Password]() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Private myFolder As String = ""
        ''' <summary>
        ''' Folder
        ''' </summary>
        Public Property [Folder]() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        Private myAddress As String = ""
        ''' <summary>
        ''' Address
        ''' </summary>
        Public Property [Address]() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' The port is text and defaults to "80"; nothing here checks that it is a number.
        ''' </summary>
        Private myPortNo As String = "80"
        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property [PortNo]() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds "On" or "Off" when set through IsProxy, but the Proxy setter and XML
        ''' deserialization store any text unchanged.
        ''' </summary>
        Private myProxy As String
        ''' <summary>
        ''' Proxy
        ''' </summary>
        Public Property [Proxy]() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property

        Private mySsl As String
        ''' <summary>
        ''' SSL
        ''' </summary>
        Public Property [Ssl]() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

#End Region

#Region "Flag properties"
        ''' <summary>
        ''' Only the exact text "On" reads as True; "on", "ON", Nothing or any other value reads as
        ''' False. This property is left out of XML, which carries Proxy instead.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property [IsProxy]() As Boolean
            Get
                If myProxy = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myProxy = "On"
                Else
                    myProxy = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as IsProxy: it is True only for exactly "On", and setting it
        ''' writes "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property [IsSsl]() As Boolean
            Get
                If mySsl = "On" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySsl = "On"
                Else
                    mySsl = "Off"
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWebDavMode
            ' The new instance already has "Off" switches from its constructor. The raw Proxy and
            ' Ssl strings then overwrite them, so a nonstandard value is copied as it is rather
            ' than normalized.
            Dim resInfo As CWebDavMode = New CWebDavMode
            With resInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With
            Return resInfo
        End Function

        ''' <summary>
        ''' Expects a non-null argument and non-null strings on both sides. The comparison is
        ''' ordinal and case-sensitive, so Proxy values "Off" and "off" differ here even though
        ''' IsProxy reads both as False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            With objInfo
                If Not Me.User.Equals(.User) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If
                If Not Me.[Address].Equals(.[Address]) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""

            ' Restores the same defaults a new instance gets: port "80" and both switches "Off".
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

        ''' <summary>
        ''' Builds the key string
        ''' </summary>
        Public Function GetKeyString() As String
            ' Appends the seven fields in a fixed order, each followed by CRLF, so the result
            ' always ends with a line break. Example: user "u" with all other values at their
            ' defaults gives "u", three empty lines, then "80", "Off" and "Off", each closed by
            ' CRLF. Instances that Equals reports as equal produce the same key, because both use
            ' the same seven fields.
            Dim sub_String As New System.Text.StringBuilder()

            sub_String.Append(myUser)
            sub_String.Append(vbCrLf)

            sub_String.Append(myPassword)
            sub_String.Append(vbCrLf)

            sub_String.Append(myFolder)
            sub_String.Append(vbCrLf)

            sub_String.Append(myAddress)
            sub_String.Append(vbCrLf)

            sub_String.Append(myPortNo)
            sub_String.Append(vbCrLf)

            sub_String.Append(myProxy)
            sub_String.Append(vbCrLf)

            sub_String.Append(mySsl)
            sub_String.Append(vbCrLf)

            Return sub_String.ToString()
        End Function

    End Class

End Namespace
