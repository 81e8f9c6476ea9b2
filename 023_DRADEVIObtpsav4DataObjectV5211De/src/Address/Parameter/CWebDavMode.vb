' Holds one set of WebDAV connection settings as strings so that XmlSerializer can write them
' under the type name WebDavMode. Proxy and Ssl store the text "On" or "Off". The Boolean IsProxy
' and IsSsl properties read and write those same two fields, so changing either view changes the
' other. New and SetDefault set the same starting values, Copy and Equals work through the seven
' stored values, and GetKeyString joins them into one text key.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("WebDavMode")> _
Public Class CWebDavMode
    ' WebDavProxy Enum
    Public Const WebDavProxy_ON As String = "On"
    ''' <summary>
    ''' The proxy switch and the SSL switch below use the same two texts, and only the "On" text
    ''' makes IsProxy or IsSsl read True.
    ''' </summary>
    Public Const WebDavProxy_OFF As String = "Off"
    ' WebDavSsl Enum
    Public Const WebDavSsl_ON As String = "On"
    Public Const WebDavSsl_OFF As String = "Off"


    ''' <summary>
    ''' Every setting is a string, including the port number, so values pass through XML unchanged
    ''' and no property checks what it is given.
    ''' </summary>
    Private myUser As String
    Private myPassword As String
    Private myFolder As String
    Private myAddress As String
    Private myPortNo As String
    Private myProxy As String
    Private mySsl As String

    ''' <summary>
    ''' Setting the switches through IsProxy and IsSsl stores "Off" in both, so a new object never
    ''' holds Nothing there. The port starts as the text "80".
    ''' </summary>
    Public Sub New()
        Me.myUser = ""
        Me.myPassword = ""
        Me.myFolder = ""
        Me.myAddress = ""
        Me.myPortNo = "80"
        Me.IsProxy = False
        Me.IsSsl = False
    End Sub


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
    ''' <summary>
    ''' Builds a fresh object and overwrites every field through the public setters, so all of the
    ''' constructor's defaults are replaced. Strings are immutable, so the copy shares nothing that
    ''' can change.
    ''' </summary>
    Public Function Copy() As CWebDavMode
        Dim obj As CWebDavMode
        obj = New CWebDavMode()
        With obj
            .User = Me.User
            .Password = Me.Password
            .Folder = Me.Folder
            .Address = Me.Address
            .PortNo = Me.PortNo
            .Proxy = Me.Proxy
            .Ssl = Me.Ssl
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Compares the seven values in declared order with String.Equals, which is ordinal and
    ''' case-sensitive, and stops at the first difference, so "On" and "on" in Proxy count as
    ''' unequal. This object's values are dereferenced, so none of them may be Nothing, and objInfo
    ''' must not be Nothing either.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
        Dim target As CWebDavMode = CType(objInfo, CWebDavMode)
        If (Me.User.Equals(target.User) = False) Then
            Return False
        End If
        If (Me.Password.Equals(target.Password) = False) Then
            Return False
        End If
        If (Me.Folder.Equals(target.Folder) = False) Then
            Return False
        End If
        If (Me.Address.Equals(target.Address) = False) Then
            Return False
        End If
        If (Me.PortNo.Equals(target.PortNo) = False) Then
            Return False
        End If
        If (Me.Proxy.Equals(target.Proxy) = False) Then
            Return False
        End If
        If (Me.Ssl.Equals(target.Ssl) = False) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Restores exactly the constructor's values, so a reset object and a newly made one compare
    ''' equal through Equals.
    ''' </summary>
    Public Sub SetDefault()
        Me.myUser = ""
        Me.myPassword = ""
        Me.myFolder = ""
        Me.myAddress = ""
        Me.myPortNo = "80"
        Me.IsProxy = False
        Me.IsSsl = False
    End Sub
    ''' <summary>
    ''' Hidden from XmlSerializer so that only the Proxy text is written. Any stored text other than
    ''' "On", including an empty value, reads as False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsProxy() As Boolean
        Get
            If myProxy = WebDavProxy_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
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
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                mySsl = WebDavSsl_ON
            Else
                mySsl = WebDavSsl_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' Joins the seven stored values, password included, each followed by ControlChars.NewLine (a
    ''' carriage return plus a line feed), so each value's position marks its field. For a default
    ''' object the result is four empty lines followed by "80", "Off" and "Off", each ending in a
    ''' line break.
    ''' </summary>
    Public Function GetKeyString() As String
        Dim sb As New System.Text.StringBuilder()
        sb.Append(Me.myUser)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.myPassword)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.myFolder)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.myAddress)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.myPortNo)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.myProxy)
        sb.Append(ControlChars.NewLine)
        sb.Append(Me.mySsl)
        sb.Append(ControlChars.NewLine)
        Return sb.ToString()
    End Function
End Class
End Namespace
