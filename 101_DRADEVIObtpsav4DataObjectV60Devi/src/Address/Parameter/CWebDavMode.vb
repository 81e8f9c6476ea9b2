' Holds WebDAV connection settings (user, password, folder, address, port and the proxy and SSL
' switches) as text, serialised under the XML type name WebDavMode. The proxy and SSL switches are
' stored as the text On or Off and are also exposed as Boolean properties that the serialiser
' ignores, so only the text form reaches the XML. The constructor and SetDefault both set the
' switches to Off, so no field is Nothing on a fresh instance. Copy and Equals work field by field
' over the seven text properties, and GetKeyString joins the same seven values into one
' line-separated string.
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType("WebDavMode")> Public Class CWebDavMode

#Region "Field"
        ''' <summary>
        ''' The proxy and SSL constant pairs hold the same text; the Boolean properties keep each
        ''' field to its own pair.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"
        Dim myUser As String = ""
        Dim myPassword As String = ""
        Dim myFolder As String = ""
        Dim myAddress As String = ""
        ''' <summary>
        ''' The port is held as text and defaults to "80", which SetDefault restores.
        ''' </summary>
        Dim myPortNo As String = "80"
        ''' <summary>
        ''' These two fields have no initializer and stay Nothing only until the constructor runs,
        ''' which sets both to Off through IsProxy and IsSsl.
        ''' </summary>
        Dim myProxy As String
        Dim mySsl As String
#End Region

#Region "Property"

        Public Property User As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property Folder As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        Public Property Address As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property Proxy As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property
        Public Property Ssl As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

#End Region

        Public Sub New()
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CWebDavMode
            Dim objInfo As New CWebDavMode
            With objInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' Proxy and Ssl are copied as raw text and overwrite the Off values that the new
                ' instance's constructor set, so a value other than On or Off carries over into
                ' the copy.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With
            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' The comparison is ordinal and case-sensitive and stops at the first differing field;
            ' objInfo must not be Nothing.
            With objInfo
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If Folder.Equals(.Folder) = False Then Return False
                If Address.Equals(.Address) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If Proxy.Equals(.Proxy) = False Then Return False
                If Ssl.Equals(.Ssl) = False Then Return False
            End With
            Return True          ' agree
        End Function

#End Region

#Region "Default"

        ''' <summary>
        ''' Resets every field to the values a new instance has: empty strings, port "80", and proxy
        ''' and SSL Off.
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

#End Region

        <Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsProxy() As Boolean
            Get
                ' Any text that does not equal WebDavProxy_ON reads as False, including Off, an
                ' empty string or Nothing.
                If myProxy = WebDavProxy_ON Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Setting the Boolean always stores one of the two constants, so a value written
                ' through IsProxy is always On or Off.
                If Value = True Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnoreAttribute()> _
            Public Property IsSsl() As Boolean
            Get
                ' Follows the same rule as IsProxy: only text equal to WebDavSsl_ON reads as True.
                If mySsl = WebDavSsl_ON Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Appends the seven fields in a fixed order, each followed by CR LF, so the result always
        ''' ends with a line break. With the defaults it is four empty lines, then 80, Off and Off,
        ''' each on its own line. The password is part of the text.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append(myUser)
            sb.Append(vbCrLf)
            sb.Append(myPassword)
            sb.Append(vbCrLf)
            sb.Append(myFolder)
            sb.Append(vbCrLf)
            sb.Append(myAddress)
            sb.Append(vbCrLf)
            sb.Append(myPortNo)
            sb.Append(vbCrLf)
            sb.Append(myProxy)
            sb.Append(vbCrLf)
            sb.Append(mySsl)
            sb.Append(vbCrLf)

            Return sb.ToString
        End Function

    End Class
End Namespace
