' Keeps one text setting, the reusable time, in a form XmlSerializer writes under the type name
' ActiveDirectoryTicket. Copy duplicates it, and Equals compares two instances by that text alone.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Holds the reusable time as text, starting at "60".
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryTicket")>
    Public Class CActiveDirectoryTicket
        Private myReusableTime As String

        Public Property ReusableTime() As String
            Get
                Return Me.myReusableTime
            End Get
            Set(ByVal Value As String)
                Me.myReusableTime = Value
            End Set
        End Property

        Public Sub New()
            ' XmlSerializer creates instances through this constructor, so a document with no
            ' ReusableTime element reads back as "60".
            Me.myReusableTime = "60"
        End Sub

        Public Function Copy() As CActiveDirectoryTicket
            Dim objNewInstance As New CActiveDirectoryTicket()
            With objNewInstance
                ' Strings are immutable, so sharing the reference still leaves the copy
                ' independent of this instance.
                .ReusableTime = Me.ReusableTime
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Ordinal text comparison. objInfo and ReusableTime must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                ' This is not declared Overrides, so code that compares through Object, such as
                ' hashed collections, still uses reference identity. "60" and "060" compare
                ' unequal here.
                If Me.ReusableTime.Equals(.ReusableTime) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
