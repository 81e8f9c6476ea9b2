' Holds four free-text contact fields, serialized under the XML type name UserContact, each
' starting as empty text. Copy rebuilds an instance from the four strings. Equals compares them in
' order with case-sensitive String.Equals and returns False at the first difference.
Namespace AdminSetting.DetailInfo
<Xml.Serialization.XmlType(TypeName:="UserContact")> _
Public Class CUserContanct

#Region " Field "

    Private myContact As String
    Private myName As String
    Private myLocation As String
    Private myInternalNumber As String


#End Region


#Region " 公開プロパティ定義 "

	Public Property Contact() As String
		Get
			Return myContact
		End Get
		Set(ByVal value As String)
			myContact = value
		End Set
	End Property

	Public Property Name() As String
		Get
			Return myName
		End Get
		Set(ByVal value As String)
			myName = value
		End Set
	End Property

	Public Property Location() As String
		Get
			Return myLocation
		End Get
		Set(ByVal value As String)
			myLocation = value
		End Set
	End Property

    Public Property InternalNumber() As String
        Get
            Return myInternalNumber
        End Get
        Set(value As String)
            myInternalNumber = value
        End Set
    End Property

#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' Empty defaults keep Equals from calling String.Equals on Nothing for a fresh object.
    ''' </summary>
    Public Sub New()
        myContact = ""
        myName = ""
        myLocation = ""
        myInternalNumber = ""
    End Sub
#End Region

#Region " Public Method "

    Public Function Copy() As CUserContanct

        Dim _copy As New CUserContanct
        With _copy
            .Contact = Contact
            .Name = Name
            .Location = Location
            .InternalNumber = InternalNumber
        End With
        Return _copy
    End Function

    ''' <summary>
    ''' The argument and each of this instance's four strings must be non-Nothing, since every check
    ''' calls String.Equals on them.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
        Dim _info As CUserContanct = objInfo
        If Not Contact.Equals(_info.Contact) Then
            Return False
        End If

        If Not Name.Equals(_info.Name) Then
            Return False
        End If

        If Not Location.Equals(_info.Location) Then
            Return False
        End If

        If Not InternalNumber.Equals(_info.InternalNumber) Then
            Return False
        End If

        _info = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
