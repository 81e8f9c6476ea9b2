Imports System.Xml.Serialization

Namespace Address

    ''' <summary>
    ''' A class of address book configuration
    ''' </summary>
    ''' <remarks>This class equivalent with address book category in Common/ directory of Device Configuration DB document.</remarks>
    <XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CAddressConfiguration

        ''' <summary>Specifies support or non-support of address book</summary>
        Private mySupport As String = ""

        ''' <summary>The maximum number of addresses</summary>
        Private myMaxValue As String = ""

        ''' <summary>Specifies support or unsupport of the create address function by machine operation</summary>
        Private myUserEdit As String = ""

        ''' <summary>
        ''' Specifies support or non-support of address book
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        ''' <summary>
        ''' Specifies the maximum number of addresses
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        ''' <summary>
        ''' Specifies support or unsupport of the create address function by machine operation
        ''' </summary>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

        ''' <summary>
        ''' Initializes a newly created CAddressConfiguration object.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Creates a copy of this object.
        ''' </summary>
        ''' <returns>copy of this object</returns>
        Public Function Copy() As CAddressConfiguration
            ' All three fields are strings, so copying the references gives a fully independent
            ' copy.
            Dim objInfo As New CAddressConfiguration
            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Nests on the turn.
        ''' </summary>
        ''' <param name="objInfo">Goal to compare to this object</param>
        ''' <returns>True;The object and this object are equal.
        ''' False;The object and this object are not equal.</returns>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

            ' objInfo and this object's fields must not be Nothing. Values are compared as text,
            ' ordinally and case-sensitively, so a MaxValue of "10" differs from "010".
            With objInfo
                If Me.Support.Equals(.Support) = False Then Return False
                If Me.MaxValue.Equals(.MaxValue) = False Then Return False
                If Me.UserEdit.Equals(.UserEdit) = False Then Return False
            End With
            Return True

        End Function


    End Class
End Namespace
