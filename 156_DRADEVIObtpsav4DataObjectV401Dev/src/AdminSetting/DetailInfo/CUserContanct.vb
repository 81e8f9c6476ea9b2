Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class UserContanct
    ''' </summary>
    ''' <remarks>Treated as data class</remarks>
    <XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct

#Region "Member variable"
        ''' <summary>D Contact</summary>
        Private myContact As String = ""
        ''' <summary>D Name</summary>
        Private myName As String = ""
        ''' <summary>D Location</summary>
        Private myLocation As String = ""
        ''' <summary>D InternalNumber</summary>
        Private myInternalNumber As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' R Contact
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Contact() As String
            Get
                ' XmlType gives the XML type name UserContact, spelled differently from the class
                ' name. CDeviceGeneralInfo also writes this member under the element UserContact.
                ' All four fields start as "", so a new instance compares equal to another new
                ' one.
                Return myContact
            End Get
            Set(ByVal Value As String)
                myContact = Value
            End Set
        End Property


        ''' <summary>
        ''' R Name
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' R Location
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        ''' <summary>
        ''' R InternalNumber
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal Value As String)
                myInternalNumber = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserContanct
            ' Four immutable strings, so assignment yields an independent copy. A new field
            ' belongs both here and in Equals.
            Dim objWork As New CUserContanct
            With objWork
                .Contact = Contact
                .Name = Name
                .Location = Location
                .InternalNumber = InternalNumber
            End With
            Copy = objWork
        End Function

        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns>True is returned if values of the properties are equal. overwise False is returned.</returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserContanct) As Boolean
            ' objInfo must not be Nothing. Strings are compared ordinally and case-sensitively,
            ' stopping at the first mismatch. Because this is Overloads only,
            ' Object.Equals(Object) still compares references.
            With objInfo
                If (Not Contact.Equals(.Contact)) Then
                    Return False
                ElseIf (Not Name.Equals(.Name)) Then
                    Return False
                ElseIf (Not Location.Equals(.Location)) Then
                    Return False
                ElseIf (Not InternalNumber.Equals(.InternalNumber)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
