' Holds the four strings of an SMB destination (host, user, password and folder) as
' XML-serializable data. The constructor and SetDefault both set all four to empty strings. Equals
' depends on that, because it calls String.Equals on this instance's values.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CSmbMode
        Private myHost As String
        Private myUser As String
        Private myPassword As String
        Private myFolder As String

        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property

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

        Public Sub New()
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub

        ''' <summary>
        ''' Copies all four strings, Password included, into a new instance. Because strings are
        ''' immutable, later changes to the source do not affect the copy.
        ''' </summary>
        Public Function Copy() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSmbMode
            Dim objNewInfo As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSmbMode

            With objNewInfo
                .Host = Me.Host
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compares Host, User, Password and Folder in that order with ordinal, case-sensitive
        ''' String.Equals and stops at the first mismatch. For example, hosts "server" and "SERVER"
        ''' make it return False even when the other three match. A Nothing argument raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSmbMode) As Boolean
            With objInfo
                If Not Me.Host.Equals(.Host) Then
                    Return False
                End If

                If Not Me.User.Equals(.User) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Writes the same values as the constructor, so a reset object compares equal to a freshly
        ''' constructed one.
        ''' </summary>
        Public Sub SetDefault()
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub
    End Class
End Namespace
