Imports System.Xml.Serialization
Imports System

Namespace AdminSetting.DetailInfo
''' <summary>
''' UserContact
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType("UserContact")> _
Public Class CUserContanct

    ''' <summary>
    ''' Contact
    ''' </summary>
    ''' <remarks></remarks>
    Private myContact As String        ' UserContact

    ''' <summary>
    ''' Name
    ''' </summary>
    ''' <remarks></remarks>
    Private myName As String           ' Name

    ''' <summary>
    ''' Location
    ''' </summary>
    ''' <remarks></remarks>
    Private myLocation As String       ' Location

    ''' <summary>
    ''' InternalNumber
    ''' </summary>
    ''' <remarks></remarks>
    Private myInternalNumber As String ' InternalNumber

    ''' <summary>
    ''' Contact
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Contact() As String
        Get                            ' UserContact
            Return myContact
        End Get
        Set(ByVal value As String)
            myContact = value
        End Set
    End Property

    ''' <summary>
    ''' Name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String  ' Name
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    ''' <summary>
    ''' Location
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Location() As String  ' Location
        Get
            Return myLocation
        End Get
        Set(ByVal value As String)
            myLocation = value
        End Set
    End Property

    ''' <summary>
    ''' InternalNumber
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InternalNumber() As String
        Get
            Return myInternalNumber
        End Get
        Set(ByVal value As String)
            myInternalNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Default value initialize
        myContact = ""
        ' Empty defaults let Equals call .Equals on each property without a null check.
        ' XmlSerializer keeps them for elements missing from the XML.
        myName = ""
        myLocation = ""
        myInternalNumber = ""
    End Sub

    ''' <summary>
    ''' Copy from input CUserContanct object to CUserContanct object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CUserContanct

        ' Strings cannot change, so copying the references gives an independent object.
        Dim returnValue As New CUserContanct()

        With returnValue

            ' Copy value for each property 
            .Contact = Me.Contact
            .Name = Me.Name
            .Location = Me.Location
            .InternalNumber = Me.InternalNumber

        End With

        ' Return
        Return returnValue

    End Function

    ''' <summary>
    ''' Compare input CUserContanct object is equal current CUserContanct object? 
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>
    ''' True : Equal
    ''' False : Not Equal
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CUserContanct) As Boolean

        ' objInfo must not be Nothing. Comparison is ordinal, so values that differ only in case
        ' or spacing compare unequal. This overloads Object.Equals rather than overriding it, so
        ' Object-typed callers still compare references.
        With objInfo

            ' compare value of each property
            If (Not Me.Contact.Equals(.Contact)) Then
                Return False
            End If

            If (Not Me.Name.Equals(.Name)) Then
                Return False
            End If

            If (Not Me.Location.Equals(.Location)) Then
                Return False
            End If

            If (Not Me.InternalNumber.Equals(.InternalNumber)) Then
                Return False
            End If

        End With

        ' Equal
        Return True

    End Function

End Class
End Namespace
