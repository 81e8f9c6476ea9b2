' Carries two counts as strings that XmlSerializer writes under the type name AuthData. Copy
' produces an independent duplicate, and Equals compares both values as text.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Maximum and existing counts, kept as text and starting at "0".
    ''' </summary>
    <XmlType(TypeName:="AuthData")>
    Public Class CAuthData
        Private myMaxAuthData As String
        Private myExistAuthData As String

        Public Property MaxAuthData() As String
            Get
                Return Me.myMaxAuthData
            End Get
            Set(ByVal Value As String)
                Me.myMaxAuthData = Value
            End Set
        End Property

        Public Property ExistAuthData() As String
            Get
                Return Me.myExistAuthData
            End Get
            Set(ByVal Value As String)
                Me.myExistAuthData = Value
            End Set
        End Property

        Public Sub New()
            ' XmlSerializer creates instances through this constructor, so either value missing
            ' from a document reads back as "0".
            Me.myMaxAuthData = "0"
            Me.myExistAuthData = "0"
        End Sub

        Public Function Copy() As CAuthData
            Dim objNewInstance As New CAuthData()
            With objNewInstance
                ' Both strings are immutable, so the copy shares nothing changeable with its
                ' source.
                .MaxAuthData = Me.MaxAuthData
                .ExistAuthData = Me.ExistAuthData
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Text comparison, so "0" and "00" differ. objInfo and both fields must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthData) As Boolean
            With objInfo
                ' MaxAuthData is checked first, and a mismatch returns at once. Nothing parses the
                ' text, so neither value is checked to be a number or compared with the other.
                If Me.MaxAuthData.Equals(.MaxAuthData) = False Then
                    Return False
                End If
                If Me.ExistAuthData.Equals(.ExistAuthData) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
