Imports System.Xml.Serialization

Namespace Address

    ''' <summary>
    ''' Copy setting class
    ''' </summary>
    ''' <remarks> This class equivalent with Copy category in Common/ directory of Device Configuration DB document.</remarks>
    <XmlType(Namespace:="DataObjectV32.Device.Address")> _
    Public Class CCopyConfiguration

        ''' <summary>Specifies support or non-support of copy</summary>
        Private mySupport As String = ""
        ''' <summary>Specifies the maximum number of copies</summary>
        Private myMaxValue As String = ""

        ''' <summary>Specifies support or non-support of copy</summary>
        Public Property Support() As String
            Get
                Return Me.mySupport
            End Get
            Set(ByVal value As String)
                Me.mySupport = value
            End Set
        End Property
        ''' <summary>Specifies the maximum number of sheets</summary>
        Public Property MaxValue() As String
            Get
                Return Me.myMaxValue
            End Get
            Set(ByVal value As String)
                Me.myMaxValue = value
            End Set
        End Property

        ''' <summary>
        ''' Initializes a newly created CCopyConfiguration object.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Creates a copy of this object.
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CCopyConfiguration
            ' Both fields are strings, so assigning them gives an independent copy.
            Dim objInfo As New CCopyConfiguration
            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Nests on the turn.
        ''' </summary>
        ''' <param name="objInfo">Goal to compare to this object</param>
        ''' <returns>True;The object and this object are equal.
        ''' False;The object and this object are not equal.</returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' objInfo and both fields must not be Nothing. The comparison is textual and
            ' case-sensitive, so a MaxValue of "99" differs from "099".
            With objInfo
                If Me.Support.Equals(.Support) = False Then Return False
                If Me.MaxValue.Equals(.MaxValue) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
