' Holds four text settings, a host, user, password and folder, with Copy, Equals and SetDefault
' following the same pattern as the other parameter classes: clone by assignment, compare field by
' field, reset in place.
Imports PSLibrary.Constant
Imports DRADEVIO.bt.psa.v2.DataObject.Enums
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter
	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.Address.Parameter")>
	Public Class CSmbMode
		''' <summary>
		''' host name
		''' </summary>
		Private myHost As String = ""
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>
        ''' user name
        ''' </summary>
        Private myUser As String = ""
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' password
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' folder
        ''' </summary>
        Private myFolder As String = ""
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' Construct
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Clone object
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSmbMode
            ' All four members are strings, which are immutable, so the clone shares no changeable
            ' state with the source.
            Dim objInfo As New CSmbMode

            With objInfo
                .Host = Host
                .User = User
                .Password = Password
                .Folder = Folder
            End With

            Return objInfo
        End Function

		''' <summary>
		''' Equals function
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		Public Overloads Function Equals(ByVal objInfo As CSmbMode) As Boolean
			' objInfo must not be Nothing; each field is compared with String.Equals, ordinal and
			' case-sensitive, so hosts differing only in letter case count as different, and the
			' first mismatch returns False.
			With objInfo
				If Not Host.Equals(.Host) Then
					Return False
				End If
				If Not User.Equals(.User) Then
					Return False
				End If
				If Not Password.Equals(.Password) Then
					Return False
				End If
				If Not Folder.Equals(.Folder) Then
					Return False
				End If
			End With

			Return True
		End Function

        ''' <summary>
        ''' set default value
        ''' </summary>
        Public Sub SetDefault()
            ' Clears all four fields to empty text, matching their initial values, so a new
            ' instance and a reset one compare equal.
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub
    End Class
End Namespace
