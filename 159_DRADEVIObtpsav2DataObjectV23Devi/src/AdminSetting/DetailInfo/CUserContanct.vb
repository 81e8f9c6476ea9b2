Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This class is used to store the user contacts of a device.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CUserContanct
        ''' <summary>
        ''' All four strings start empty so Copy and Equals work on a new object. A member set to
        ''' Nothing makes Equals throw when this object holds it.
        ''' </summary>
        Private myContact As String = ""
        Private myName As String = ""
        Private myLocation As String = ""
        Private myInternalNumber As String = ""

        ''' <summary>
        ''' Get or set the Contact information of a device.
        ''' </summary>
        Public Property Contact() As String
            Get
                Return myContact
            End Get
            Set(ByVal Value As String)
                myContact = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the name of a device.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the location of a device.
        ''' </summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Internal Number of a device.
        ''' </summary>
        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal Value As String)
                myInternalNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CUserContanct
            ' Strings are immutable, so copying the references gives an independent object.
            Dim objInfo As New CUserContanct
            With objInfo
                .Contact = Contact
                .Name = Name
                .Location = Location
                .InternalNumber = InternalNumber
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, and the
            ' first differing field returns False.
            With objInfo
                If Not Contact.Equals(.Contact) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Location.Equals(.Location) Then Return False
                If Not InternalNumber.Equals(.InternalNumber) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
