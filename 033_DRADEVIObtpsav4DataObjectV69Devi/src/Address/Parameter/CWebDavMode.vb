' Holds the connection settings for a WebDAV destination as strings for XML serialization: user,
' password, folder, address, port, and two On/Off switches for proxy and SSL. The switches are
' stored as the text "On" or "Off" and are exposed to code as the Boolean properties IsProxy and
' IsSsl. Those Boolean properties are excluded from the XML, so only the string form is written.
' The constructor and SetDefault put every field into a known state, and Copy and Equals work
' field by field. GetKeyString joins all fields into one line-separated text.
Imports System.Xml.Serialization

Namespace Address.Parameter

	<XmlType(TypeName:="WebDavMode")> _
	Public Class CWebDavMode
		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(value As String)
				myUser = value
			End Set
		End Property
		Private myUser As String = ""

		Public Property [Password]() As String
			Get
				Return myPassword
			End Get
			Set(value As String)
				myPassword = value
			End Set
		End Property
		Private myPassword As String = ""

		Public Property Folder() As String
			Get
				Return myFolder
			End Get
			Set(value As String)
				myFolder = value
			End Set
		End Property
		Private myFolder As String = ""

		Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(value As String)
				myAddress = value
			End Set
		End Property
		Private myAddress As String = ""

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(value As String)
				myPortNo = value
			End Set
		End Property
		''' <summary>
		''' The port is kept as text; the field initializer and SetDefault both use "80", so a new
		''' instance and a reset one agree.
		''' </summary>
		Private myPortNo As String = "80"

		Public Const WebDavProxy_ON As String = "On"
		Public Const WebDavProxy_OFF As String = "Off"
		Public Property Proxy() As String
			Get
				Return myProxy
			End Get
			Set(value As String)
				myProxy = value
			End Set
		End Property
		''' <summary>
		''' Has no initializer; the constructor sets it to "Off" through IsProxy, so after
		''' construction it holds a real string unless Nothing is assigned later.
		''' </summary>
		Private myProxy As String

		Public Const WebDavSsl_ON As String = "On"
		Public Const WebDavSsl_OFF As String = "Off"

		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(value As String)
				mySsl = value
			End Set
		End Property
		Private mySsl As String

        ''' <summary>
        ''' Goes through the Boolean setters so that Proxy and Ssl hold "Off" rather than Nothing,
        ''' which lets Equals call .Equals on them.
        ''' </summary>
        Public Sub New()
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

        Public Function Copy() As CWebDavMode
            Dim objCopy As New CWebDavMode
            With objCopy
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                .Proxy = Proxy
                .Ssl = Ssl
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares all seven fields with ordinal, case-sensitive string equality and stops at the
        ''' first mismatch. A field that is Nothing on this side, or a null argument, throws instead
        ''' of returning False.
        ''' </summary>
        Public Function Equals(objInfo As CWebDavMode) As Boolean
            With objInfo
                If (User.Equals(.User) = False) Then
                    Return False
                End If
                If ([Password].Equals(.[Password]) = False) Then
                    Return False
                End If
                If (Folder.Equals(.Folder) = False) Then
                    Return False
                End If
                If (Address.Equals(.Address) = False) Then
                    Return False
                End If
                If (PortNo.Equals(.PortNo) = False) Then
                    Return False
                End If
                If (Proxy.Equals(.Proxy) = False) Then
                    Return False
                End If
                If (Ssl.Equals(.Ssl) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Restores the same values a new instance starts with: empty strings for the four text
        ''' fields, port "80", and proxy and SSL both "Off".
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

        ''' <summary>
        ''' Reads True only for the exact text "On"; any other stored value, including "on", an
        ''' empty string or Nothing, reads as False. The setter writes only "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                If (myProxy = WebDavProxy_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(value As Boolean)
                If (value = True) Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as IsProxy, applied to the Ssl text: exactly "On" reads as True, and the
        ''' setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsSsl() As Boolean
            Get
                If (mySsl = WebDavSsl_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If (value = True) Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Appends all seven fields in the order User, Password, Folder, Address, PortNo, Proxy,
        ''' Ssl, each followed by CR LF. For a default instance, the result is four empty lines
        ''' followed by "80", "Off" and "Off", each ending in CR LF. Two instances with equal fields
        ''' therefore give the same key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim objStrBld As New System.Text.StringBuilder

            objStrBld.Append(myUser)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(myPassword)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(myFolder)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(myAddress)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(myPortNo)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(myProxy)
            objStrBld.Append(vbCrLf)
            objStrBld.Append(mySsl)
            objStrBld.Append(vbCrLf)

            Return objStrBld.ToString
        End Function
	End Class

End Namespace
